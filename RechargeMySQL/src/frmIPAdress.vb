' Maintains the ipaddressinfo table of IP addresses and the CheckIP entry in GlobalSettings. The
' grid is reloaded from the table on load and after each save, delete or cancel. Add or Edit
' unlocks the text box and swaps the button states until Save or Cancel restores them. Save either
' inserts a new address after a duplicate check or updates the row keyed by the address captured
' when Edit was pressed.
Imports MySql.Data.MySqlClient

Public Class frmIPAdress
    Dim pos As Integer
    ''' <summary>
    ''' Set to "Add" or "Edit"; Save inserts only for "Add", and any other value takes the update
    ''' branch.
    ''' </summary>
    Dim context As String
    Dim da1 As MySqlDataAdapter
    ''' <summary>
    ''' Address in the text box when Edit was pressed, used as the WHERE key so the row can be
    ''' renamed.
    ''' </summary>
    Dim oldip As String
    Public Sub EnableText(ByVal enable As Boolean)
        txtip.Enabled = enable
        chkip.Enabled = enable
    End Sub

    ''' <summary>
    ''' Save and Cancel always take the opposite state, so passing False leaves only Save and Cancel
    ''' usable among these five buttons.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Public Sub ClearText()
        txtip.Clear()
    End Sub
    Private Sub frmIPAdress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
            ' If this changes the checkbox, CheckedChanged fires and writes the value back to
            ' GlobalSettings.
            chkip.Checked = CheckIP
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub ShowGrid()
        Try
            Dim dt1 As New DataTable
            ' The adapter is disposed and cleared after every fill, so a new one is built on each
            ' call and the grid always gets a freshly filled table.
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select * from ipaddressinfo", frmcon1)
            End If
            da1.Fill(dt1)
            lblcount.Text = dt1.Rows.Count & " Records"
            dgip.DataSource = dt1
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        txtip.Focus()
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        ' Delete opens its own connection from ConStr; Finally closes it again on both success and
        ' error.
        Dim frmcon As New MySqlConnection
        Try
            Dim frmcmd As MySqlCommand
            If frmcon.State = ConnectionState.Closed Then
                frmcon.ConnectionString = ConStr
                frmcon.Open()
            End If
            frmcmd = New MySqlCommand("delete from ipaddressinfo where ipaddress=@ip ", frmcon)
            ' Removes every row whose address equals the text box value, which is normally filled
            ' by clicking a grid row.
            frmcmd.Parameters.AddWithValue("@ip", txtip.Text)
            frmcmd.ExecuteReader()
            MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
            ClearText()
            ShowGrid()
            frmcon.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        Finally
            frmcon.Close()
        End Try
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Dim cmd As MySqlCommand
        Dim cmd2 As MySqlCommand
        Dim dr As MySqlDataReader = Nothing
        Try
            ' The empty check applies to both Add and Edit before any database work.
            If txtip.Text = "" Then
                MsgBox("Please Enter IP Address", MsgBoxStyle.OkOnly, "Can't Empty")
                Exit Sub
            ElseIf context = "Add" Then
                cmd = New MySqlCommand("select * from ipaddressinfo where ipaddress=@ip ", frmcon1)
                cmd.Parameters.AddWithValue("@ip", txtip.Text)
                ' The reader stays open on frmcon1 until the insert finishes, so the insert runs
                ' on frmcon2; MySQL does not allow another command on a connection with an open
                ' reader.
                dr = cmd.ExecuteReader
                If dr.Read Then
                    dr.Close()
                    MsgBox("Ip address already Exist", MsgBoxStyle.OkOnly, "Exist")
                    txtip.Clear()
                    ClearText()
                    EnableText(False)
                    EnableButton(True)
                    ShowGrid()
                    Exit Sub
                Else
                    cmd2 = New MySqlCommand("insert into ipaddressinfo values (@ip ) ", frmcon2)
                    cmd2.Parameters.AddWithValue("@ip", txtip.Text)
                    cmd2.ExecuteNonQuery()
                    dr.Close()
                End If
            Else
                cmd = New MySqlCommand("update ipaddressinfo set ipaddress=@ip where ipaddress=@oldip ", frmcon1)
                cmd.Parameters.AddWithValue("@ip", txtip.Text)
                cmd.Parameters.AddWithValue("@oldip", oldip)
                cmd.ExecuteNonQuery()
            End If
            MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        Finally
            ' Closes the reader on any exit, including when the insert or message box throws.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then
                dr.Close()
            End If
        End Try
    End Sub

    Private Sub dgip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgip.Click
        ' Save is disabled only outside Add/Edit mode, so grid clicks cannot overwrite an address
        ' being typed.
        If cmdsave.Enabled = False Then
            pos = dgip.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Copies the first column of the selected row.
            txtip.Text = dgip.Item(pos, 0)
        End If
    End Sub

    Private Sub chkip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkip.CheckedChanged
        If chkip.Checked = True Then
            CheckIP = True
        Else
            CheckIP = False
        End If
        ' The Boolean is concatenated as its text, so Val becomes "True" or "False".
        Dim cmd As New MySqlCommand("Update GlobalSettings  set  Val = '" & CheckIP & "' where KeyName='CheckIP'", frmcon1)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        context = "Edit"
        ' With an empty text box nothing happens except that the mode is set to "Edit".
        If txtip.Text <> "" Then
            oldip = txtip.Text
            EnableText(True)
            EnableButton(False)
            ShowGrid()
        End If
    End Sub
End Class
