' Windows form for maintaining rows of the offer_cross_check_active table, each pairing a service
' name with an active flag. On load it fills the grid from that table through frmcon and fills the
' service combo from GlobalService through a new connection. Add and Edit set the shared context
' field and switch the form into edit mode. Save then either inserts, after checkAlready has set
' the shared flag, or updates, calls ObjFunction.UpdateOffer_Cross_Check_Active and returns to
' browse mode. Delete removes the row and its lowercase key from
' Offer_Cross_Check_Active_Dictionary, and clicking a grid row copies it into the inputs only
' while browsing.
Imports MySql.Data.MySqlClient
Imports excel = Microsoft.Office.Interop.Excel

Public Class frmoffer_cross_check_active
    ''' <summary>
    ''' Reset to False by cmdsave before checkAlready runs; checkAlready sets it to True when the
    ''' service already has a row, which makes cmdsave skip the insert.
    ''' </summary>
    Dim flag As Boolean
    ''' <summary>
    ''' Holds "Add", "Edit" or "" after load; cmdsave treats any value other than "Add" as an
    ''' update.
    ''' </summary>
    Dim context As String
    ''' <summary>
    ''' Disposed and set to Nothing after each fill, so the check in ShowGrid builds a fresh adapter
    ''' on every call.
    ''' </summary>
    Dim da1 As MySqlDataAdapter

    ''' <summary>
    ''' Loads the grid and combo first, then locks the inputs and enables only Add, Edit and Delete.
    ''' </summary>
    Private Sub frmoffer_cross_check_active_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            context = ""
            ShowGrid()
            loadService()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ShowGrid()
        Try
            Dim datagrid As New DataTable
            Dim data As New DataTable
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select * from offer_cross_check_active order by service ", frmcon)
            End If
            da1.Fill(data)
            dgvSetting.DataSource = data
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox("Show Grid" & ex.Message & ex.StackTrace)
        End Try
    End Sub
    Private Sub loadService()
        Try
            Dim province As New List(Of String)
            ' Clearing first keeps repeated calls from adding the same services twice.
            If cmbservice.Items.Count <> 0 Then
                cmbservice.Items.Clear()
            End If
            province.Clear()
            Using connection As New MySqlConnection(ConStr)
                Using command As New MySqlCommand("select service from GlobalService order by service", connection)
                    connection.Open()
                    Using reader As MySqlDataReader = command.ExecuteReader
                        While reader.Read
                            cmbservice.Items.Add(reader("service").ToString)
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox("Load Service" & ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
    End Sub

    Public Sub EnableText(ByVal enable As Boolean)
        cmbservice.Enabled = enable
        chkActive.Enabled = enable
    End Sub

    ''' <summary>
    ''' True gives browse mode (Save and Cancel disabled), False gives edit mode (the reverse); the
    ''' grid click handler reads cmdsave.Enabled to tell the two modes apart.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not (enable)
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not (enable)
    End Sub

    Public Sub ClearText()
        cmbservice.Text = ""
        chkActive.Checked = False
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        ' Needs a service already chosen, usually by a grid click; the combo is then locked
        ' because the update finds its row by service name.
        If cmbservice.Text <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            cmbservice.Enabled = False
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            ' The checkbox becomes 1 or 0; being an Integer, only those values are joined into the
            ' SQL text.
            Dim activ As Integer
            If chkActive.Checked = True Then
                activ = 1
            Else
                activ = 0
            End If
            If cmbservice.Text <> "" Then
                If context = "Add" Then
                    ' The flag persists between saves, so it must be cleared before each duplicate
                    ' check.
                    flag = False
                    checkAlready()
                    If flag = False Then
                        Dim cmd As MySqlCommand = New MySqlCommand("insert into offer_cross_check_active values (@service," & activ & ") ", frmcon1)
                        cmd.Parameters.AddWithValue("@service", cmbservice.Text)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                    Else
                        ' On a duplicate the form stays in edit mode, so the user can pick another
                        ' service.
                        Exit Sub
                    End If
                Else
                    Dim cmd As MySqlCommand = New MySqlCommand("update offer_cross_check_active set " & _
                                                               " active=" & activ & " where service=@service", frmcon1)
                    cmd.Parameters.AddWithValue("@service", cmbservice.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
                End If
            Else
                ' With no service entered nothing is written and the form remains in edit mode.
                Exit Sub
            End If
            ' Runs after both a successful insert and a successful update, passing the saved
            ' service name.
            ObjFunction.UpdateOffer_Cross_Check_Active(cmbservice.Text)
            ClearText()
            EnableText(False)
            EnableButton(True)
            Call ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim conn As New MySqlConnection
        Try
            conn.ConnectionString = ConStr
            If conn.State = ConnectionState.Closed Then conn.Open()
            Dim cmd As New MySqlCommand("delete from offer_cross_check_active where service=@service", conn)
            cmd.Parameters.AddWithValue("@service", cmbservice.Text)
            cmd.ExecuteReader()
            MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
            ' The dictionary is keyed by the lowercase service name, for example "Mobile" is
            ' removed as "mobile"; this line is reached only if the delete did not throw.
            Offer_Cross_Check_Active_Dictionary.Remove(LCase(cmbservice.Text).ToString())
            ClearText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        Finally
            ' Closes the connection whether or not the delete failed.
            conn.Close()
        End Try
    End Sub

    Public Sub checkAlready()
        ' Runs on frmcon1 and needs only the first matching row to report a duplicate.
        Dim cmd As New MySqlCommand("select * from offer_cross_check_active where service=@service", frmcon1)
        cmd.Parameters.AddWithValue("@service", cmbservice.Text)
        Dim dr As MySqlDataReader = cmd.ExecuteReader()
        If dr.Read Then
            flag = True
            MsgBox("Record Already Exist.", MsgBoxStyle.OkOnly, "Exist")
        End If
        dr.Close()
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        Call ShowGrid()
    End Sub
    Private Sub dgvSetting_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSetting.CellClick
        ' Copies values only in browse mode, so a click during Add or Edit cannot overwrite the
        ' inputs.
        If cmdsave.Enabled = False AndAlso dgvSetting.CurrentRow IsNot Nothing Then
            Dim i As Integer = dgvSetting.CurrentRow.Index
            ' Cells 0 and 1 are the first two columns returned by select * on the table, read here
            ' as service and active.
            cmbservice.Text = dgvSetting.Rows(i).Cells(0).Value
            chkActive.Checked = dgvSetting.Rows(i).Cells(1).Value
        End If
    End Sub
End Class
