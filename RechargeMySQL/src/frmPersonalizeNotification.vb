' Maintains per-user notification settings in the PersonalNotification table: a user name, success
' and fail texts, and a source of Api or Gtalk. The form switches between a browse mode and an
' edit mode, and the enabled state of cmdsave doubles as the edit-mode marker that the grid click
' and the radio handler read. Add or Edit sets context, and Save then inserts or updates and
' returns to browse mode. Reads and writes use the shared frmcon1 connection, the grid loads
' through frmcon2, and Delete opens its own connection from ConStr.
Imports MySql.Data.MySqlClient
Public Class frmPersonalizeNotification
    Dim query As String
    Dim com, com1 As MySqlCommand
    Dim dr, dr1 As MySqlDataReader
    ''' <summary>
    ''' Holds "Add" or "Edit", set by the matching button and read by Save to choose between insert
    ''' and update.
    ''' </summary>
    Dim context As String
    Dim da1 As MySqlDataAdapter
    Dim source As String
    Dim pos As Integer
    ''' <summary>
    ''' Set to True by checkAlready when the chosen name already has a row, which blocks the insert.
    ''' </summary>
    Dim flag As Boolean

    Private Sub frmPersonalizeNotification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The combo lists only accounts whose TypeName is Dealer or User, so only those can be
            ' given settings.
            com = New MySqlCommand("select UName from UserInfo where TypeName='Dealer' or TypeName='User'", frmcon1)
            dr = com.ExecuteReader
            While dr.Read
                cmbDealer.Items.Add(dr.Item("UName"))
            End While
            dr.Close()
            ShowGrid()
            EnableText(False)
            EnableButton(True)
            ' The first focus goes to Add: Mono's DataGrid throws when it takes the focus with no rows.
            ActiveControl = cmdadd
            flag = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub ShowGrid()
        Try
            Dim dt1 As New DataTable
            ' The adapter is disposed and set to Nothing after every fill, so each call builds a
            ' new one and re-reads the table.
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select * from PersonalNotification order by uname", frmcon2)
            End If
            da1.Fill(dt1)
            dguserNdealer.DataSource = dt1
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            If rdbApi.Checked = True Then
                source = "Api"
            Else
                source = "Gtalk"
            End If
            ' Any context other than "Add" falls through to the update branch.
            If context = "Add" Then
                checkAlready()
                If flag = False Then
                    com = New MySqlCommand("insert into PersonalNotification(UName,ApiSuccess,ApiFail,Source) values (@UName,@ApiSuccess,@ApiFail,@Source) ", frmcon1)
                    com.Parameters.AddWithValue("@UName", cmbDealer.Text)
                    com.Parameters.AddWithValue("@ApiSuccess", txtApiSuccess.Text)
                    com.Parameters.AddWithValue("@ApiFail", txtApiFail.Text)
                    com.Parameters.AddWithValue("@Source", source)
                    com.ExecuteNonQuery()
                    MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                Else
                    ' On a duplicate the form stays in edit mode, so the user can pick another
                    ' name without pressing Add again.
                    Exit Sub
                End If
            Else
                ' Rows are matched on uname, which is why Edit locks the combo and the key cannot
                ' change during an update.
                com = New MySqlCommand("update PersonalNotification set ApiSuccess=@ApiSuccess,ApiFail=@ApiFail,Source=@Source where uname=@UName ", frmcon1)
                com.Parameters.AddWithValue("@ApiSuccess", txtApiSuccess.Text)
                com.Parameters.AddWithValue("@ApiFail", txtApiFail.Text)
                com.Parameters.AddWithValue("@Source", source)
                com.Parameters.AddWithValue("@UName", cmbDealer.Text)
                com.ExecuteNonQuery()
                MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
            End If
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            ' Called after each successful insert or update, once the grid has been reloaded.
            ObjFunction.CheckPersonalNotificationDetail()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Save")

        End Try
    End Sub
    Public Sub ClearText()
        txtApiSuccess.Clear()
        txtApiFail.Clear()
        cmbDealer.SelectedIndex = -1
    End Sub
    Public Sub EnableText(ByVal enable As Boolean)
        ' With Gtalk chosen, the text boxes stay disabled whatever enable says, because only the
        ' Api source uses them.
        If rdbGtalk.Checked = True Then
            txtApiSuccess.Enabled = False
            txtApiFail.Enabled = False
        Else
            txtApiSuccess.Enabled = enable
            txtApiFail.Enabled = enable
        End If
        cmbDealer.Enabled = enable
    End Sub
    ''' <summary>
    ''' Add, Edit and Delete are always the opposite of Save and Cancel, so exactly one group is
    ''' active at a time.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not (enable)
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not (enable)
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        context = "Edit"
        EnableText(True)
        EnableButton(False)
        cmbDealer.Enabled = False
    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        ' Api is selected before EnableText runs, so the text boxes open enabled for a new record.
        rdbApi.Checked = True
        EnableText(True)
        EnableButton(False)
        ClearText()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        query = "select * from PersonalNotification order by uname"
        da = New MySqlDataAdapter(query, frmcon1)
        ShowGrid()
        ClearText()
        EnableText(False)
        EnableButton(True)
    End Sub

    Private Sub dguserNdealer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dguserNdealer.Click
        ' Clicks are ignored while editing, so choosing a row cannot overwrite values the user has
        ' typed.
        If cmdsave.Enabled = True Then Exit Sub
        pos = Me.dguserNdealer.CurrentRowIndex
        If pos < 0 Then Exit Sub
        ' Columns are read by position and assume the order UName, ApiSuccess, ApiFail, Source.
        ' Any source other than "Gtalk" selects Api.
        Me.cmbDealer.Text = dguserNdealer.Item(pos, 0)
        Me.txtApiFail.Text = dguserNdealer.Item(pos, 2)
        Me.txtApiSuccess.Text = dguserNdealer.Item(pos, 1)
        Dim source As String = dguserNdealer.Item(pos, 3)
        If source = "Gtalk" Then
            rdbGtalk.Checked = True
        Else
            rdbApi.Checked = True
        End If
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim conNew As MySqlConnection = New MySqlConnection
        Try
            If conNew.State = ConnectionState.Closed Then
                conNew.ConnectionString = ConStr
                conNew.Open()
            End If
            com = New MySqlCommand("delete from PersonalNotification where UName=@UName ", conNew)
            com.Parameters.AddWithValue("@UName", cmbDealer.Text)
            com.ExecuteReader()
            MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
            ' The deleted name is also removed from CheckPersonalNotification, keyed by the same
            ' combo text.
            CheckPersonalNotification.Remove(cmbDealer.Text)
            ClearText()
            ShowGrid()
            conNew.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        Finally
            conNew.Close()
        End Try
    End Sub
    Public Sub checkAlready()
        ' The flag is reset on every call, so a result from an earlier check cannot block this
        ' one.
        flag = False
        com1 = New MySqlCommand("select UName from PersonalNotification where uname=@UName ", frmcon1)
        com1.Parameters.AddWithValue("@UName", cmbDealer.Text)
        dr1 = com1.ExecuteReader
        If dr1.Read Then
            Dim UName As Object = ""
            UName = dr1.Item("UName")
            flag = False
            ' For example, if the combo holds "abc" and a row for "abc" exists, the flag becomes
            ' True and Save exits without inserting.
            If cmbDealer.Text = UName Then
                MsgBox("UserName already Exists.")
                flag = True
            End If
        End If
        dr1.Close()
    End Sub

    ''' <summary>
    ''' Switching between the two radio buttons always changes rdbGtalk's state, so this one handler
    ''' covers both directions.
    ''' </summary>
    Private Sub rdbGtalk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbGtalk.CheckedChanged
        CheckRadio()
    End Sub
    Public Sub CheckRadio()
        ' The check only acts in edit mode. In browse mode the text boxes stay disabled whichever
        ' source a grid click selects.
        If cmdsave.Enabled = True Then
            If rdbGtalk.Checked = True Then
                Me.txtApiFail.Enabled = False
                Me.txtApiSuccess.Enabled = False
            Else
                Me.txtApiFail.Enabled = True
                Me.txtApiSuccess.Enabled = True
            End If
        End If

    End Sub
End Class
