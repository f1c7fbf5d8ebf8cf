' Maintains the GlobalService table through a grid and two text boxes holding a service name and
' its short name. The form switches between browse mode, where Add, Edit and Delete are enabled,
' and edit mode, where only Save and Cancel are. A context string records whether Save should
' insert or update. The grid is reloaded through the form's own connection after each change,
' while inserts, updates, deletes and the duplicate check run on frmcon1, which must already be
' open.
Imports MySql.Data.MySqlClient
Public Class frmService
    ''' <summary>
    ''' Set to True by checkAlready when the service already exists; cmdsave_Click resets it to
    ''' False before each check.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    ''' <summary>
    ''' Holds "Add" or "Edit"; any value other than "Add" makes Save take the update branch.
    ''' </summary>
    Dim context, s As String

    Dim AdpCon As New MySqlConnection
    Dim da1 As MySqlDataAdapter
    Sub EnableText(ByVal enable As Boolean)
        Me.txtService.Enabled = enable
        Me.txtShortName.Enabled = enable
    End Sub
    ''' <summary>
    ''' Save and Cancel always take the opposite state of the other three, so True means browse mode
    ''' and False means edit mode.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        Me.cmdadd.Enabled = enable
        Me.cmdedit.Enabled = enable
        Me.cmdsave.Enabled = Not enable
        Me.cmddelete.Enabled = enable
        Me.cmdcancel.Enabled = Not enable
    End Sub
    Sub ClearText()
        Me.txtService.Clear()
        Me.txtShortName.Clear()
    End Sub
    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)

        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
        End Try
    End Sub
    Private Sub ShowGrid()
        Try

            ' Opens the private connection only when it is closed; it is closed again at the end,
            ' so it stays open only for the fill.
            If AdpCon.State = ConnectionState.Closed Then
                AdpCon.ConnectionString = ConStr
                AdpCon.Open()
            End If

            Dim dt As New DataTable
            ' The Finally block disposes da1 and sets it to Nothing, so a new adapter is built on
            ' every call.
            If da1 Is Nothing Then
                Dim str As String
                str = "select * from GlobalService order by Service"
                da1 = New MySqlDataAdapter(str, AdpCon)
            End If
            da1.Fill(dt)
            Me.lblcount.Text = dt.Rows.Count() & " Records"
            Me.dguser.DataSource = dt

            AdpCon.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If da1 IsNot Nothing Then
                da1.Dispose()
            End If
            da1 = Nothing
            AdpCon.Close()
        End Try
    End Sub
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        Me.txtService.Focus()
    End Sub
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If Me.txtService.Text <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)


            ' The service name is the key in the update's WHERE clause, so it stays locked during
            ' Edit and only the short name can change.
            Me.txtService.Enabled = False
        End If
    End Sub

    Private Sub dguser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dguser.Click
        Try
            ' Save is disabled only in browse mode, so a row click cannot overwrite text being
            ' typed during Add or Edit; any error reading the cells is ignored.
            If cmdsave.Enabled = False Then
                pos = Me.dguser.CurrentRowIndex
                ' CurrentRowIndex is negative when no row is current.
                If pos < 0 Then Exit Sub
                Me.txtService.Text = Me.dguser.Item(pos, 0)
                Me.txtShortName.Text = Me.dguser.Item(pos, 1)

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Try
            Dim cmd As MySqlCommand
            ' Deletes by whatever text is in txtService, which a grid click fills in.
            cmd = New MySqlCommand("delete from GlobalService where Service=@Service ", frmcon1)
            cmd.Parameters.AddWithValue("@Service", Me.txtService.Text)
            cmd.ExecuteNonQuery()
            MsgBox("Record Deleted", , "Delete Record")

            ClearText()

            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        End Try
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only ever sets flag to True, so the caller must clear it first; the reader is closed before
    ''' returning because frmcon1 is reused for the insert.
    ''' </summary>
    Sub checkAlready()

        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader
        cmd = New MySqlCommand("select * from GlobalService where service=@Service", frmcon1)
        cmd.Parameters.AddWithValue("@Service", Me.txtService.Text)
        dr = cmd.ExecuteReader()
        If dr.Read() Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")


        End If
        dr.Close()
    End Sub
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try

            If context = "Add" Then
                flag = False
                checkAlready()
                If flag = False Then
                    Dim cmd As MySqlCommand
                    ' Values are positional: the two texts, then five zeros, so this relies on
                    ' GlobalService having exactly seven columns in this order.
                    cmd = New MySqlCommand("insert into GlobalService values (@Service,@ShortName,0,0,0,0,0)", frmcon1)
                    cmd.Parameters.AddWithValue("@Service", Me.txtService.Text)
                    cmd.Parameters.AddWithValue("@ShortName", Me.txtShortName.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Saved", , "Insert Record")

                Else
                    ' On a duplicate, the form stays in edit mode with the typed text kept, so the
                    ' user can correct it.
                    Exit Sub
                End If
                ' Runs once a new service is saved.
                MainForm.GetWalkInService()
            Else
                Dim cmd As MySqlCommand
                cmd = New MySqlCommand("update GlobalService set ShortName= @ShortName where Service=@Service ", frmcon1)
                cmd.Parameters.AddWithValue("@ShortName", Me.txtShortName.Text)
                cmd.Parameters.AddWithValue("@Service", Me.txtService.Text)
                cmd.ExecuteNonQuery()
                MsgBox("Record Updated", , "Update Record")
            End If
            ' Runs after both an insert and an update, and must come before ClearText empties the
            ' service name it passes.
            ObjFunction.UpdateGloablServiceDict(Me.txtService.Text)
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")

        End Try
    End Sub

End Class
