' Maintains the rows of two MySQL tables, success_message and fail_message, where each row holds a
' message, a channel and a sender. The radio button picks which table the grid shows and which
' table save and delete act on. The shared query field holds the select that ShowGrid runs. Add or
' Edit unlocks the inputs and sets context, and Save validates the inputs and writes an insert or
' an update. Save, Delete and Cancel all return the form to browse mode and reload the grid, and
' Idd carries the id of the row last clicked, with 0 meaning none.
Imports MySql.Data.MySqlClient

Public Class frmApiParser

    ''' <summary>
    ''' Select text that ShowGrid runs; it is set on load, on a radio change and on cancel.
    ''' </summary>
    Dim query As String
    ''' <summary>
    ''' Either "add" or "edit"; Save treats any value other than "add" as an update of Idd.
    ''' </summary>
    Dim context As String
    ''' <summary>
    ''' Id of the selected grid row; 0 means no selection and blocks Edit and Delete.
    ''' </summary>
    Dim Idd As Integer

    Private Sub frmApiParser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        query = ""
        context = ""
        Idd = 0
        ' Load starts on the success table, which matches rdbSuccess being checked at the end of
        ' this method.
        query = "select * from success_message order by id"

        AddChannel()

        EnableText(False)
        EnableButton(True)
        ClearText()

        ShowGrid()
        rdbSuccess.Checked = True
    End Sub

    Private Sub AddChannel()

        Try

            cmbChannel.Items.Clear()
            ' Fills Channel1 through ChannelN where N is Limit, so a Limit of 3 gives Channel1,
            ' Channel2 and Channel3; a Limit below 1 leaves the list empty.
            For i As Integer = 1 To Limit
                cmbChannel.Items.Add("Channel" & i)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ShowGrid()

        Try
            ' Rows are cleared first so each reload replaces the grid instead of appending to it;
            ' column order 0 id, 1 message, 2 channel, 3 sender is what CellClick reads back.
            dgParser.Rows.Clear()

            Dim I As Integer = 0
            Using con As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, con)
                    cmd.CommandTimeout = 14400
                    con.Open()
                    Using rs As MySqlDataReader = cmd.ExecuteReader
                        While rs.Read
                            I = dgParser.Rows.Add
                            dgParser.Item(0, I).Value = rs.Item("id")
                            dgParser.Item(1, I).Value = rs.Item("message")
                            dgParser.Item(2, I).Value = rs.Item("channel")
                            dgParser.Item(3, I).Value = rs.Item("sender")
                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub EnableText(ByVal enable As Boolean)
        cmbChannel.Enabled = enable
        txtSender.Enabled = enable
        txtMsg.Enabled = enable
    End Sub

    ''' <summary>
    ''' Browse mode (True) allows add, edit and delete, while editing mode (False) allows only save
    ''' and cancel.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdsave.Enabled = Not (enable)
        cmddelete.Enabled = enable
        cmdedit.Enabled = enable
        cmdcancel.Enabled = Not (enable)
    End Sub

    Sub ClearText()
        txtMsg.Clear()
        txtSender.Clear()
    End Sub

    Private Sub dgParser_CellClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles dgParser.CellClick
        ' A disabled Save button marks browse mode, so clicking the grid while adding or editing
        ' does not overwrite the typed values.
        If cmdsave.Enabled = False Then
            Dim a = dgParser.CurrentRow.Index
            Idd = dgParser.Item(0, a).Value
            txtMsg.Text = dgParser.Item(1, a).Value
            cmbChannel.Text = dgParser.Item(2, a).Value
            txtSender.Text = dgParser.Item(3, a).Value
        End If
    End Sub

    Private Sub cmdadd_Click(sender As Object, e As EventArgs) Handles cmdadd.Click
        context = "add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        txtMsg.Focus()
    End Sub

    Private Sub cmdsave_Click(sender As Object, e As EventArgs) Handles cmdsave.Click
        Dim ss = ""

        If txtMsg.Text = "" Then
            MsgBox("Please Enter Message")
        ElseIf txtSender.Text = "" Then
            MsgBox("Please Enter Sender")
        ElseIf cmbChannel.Text = "" Then
            MsgBox("Please Enter Channel")
        Else
            ' Add inserts a new row, while edit updates the row whose id is in Idd, in whichever
            ' table the radio button selects.
            If context = "add" Then
                If rdbSuccess.Checked = True Then
                    ss = "insert into Success_message (message,channel,sender) values (@message,@channel,@sender)"
                Else
                    ss = "insert into fail_message (message,channel,sender) values (@message,@channel,@sender)"
                End If
            Else
                If rdbSuccess.Checked = True Then
                    ss = "update success_message set message=@message,channel=@channel,sender=@sender where id=" & Idd & ""
                Else
                    ss = "update fail_message set message=@message,channel=@channel,sender=@sender where id=" & Idd & ""
                End If
            End If

            Try
            Using su As New MySqlConnection(ConStr)
                Using cu As New MySqlCommand(ss, su)
                    ' Pipe characters in the message are stored as ampersands, so "a|b" is saved
                    ' as "a&b"; all three values are trimmed.
                    cu.Parameters.AddWithValue("@message", txtMsg.Text.Replace("|", "&").Trim)
                    cu.Parameters.AddWithValue("@channel", cmbChannel.Text.Trim)
                    cu.Parameters.AddWithValue("@sender", txtSender.Text.Trim)
                    su.Open()
                    cu.ExecuteNonQuery()
                End Using
            End Using
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' On failure the form stays in editing mode, so the user can correct the values
                ' and save again.
                Exit Sub
            End Try
            MsgBox("Record Saved", , "Save Record.")

            EnableText(False)
            EnableButton(True)
            ClearText()
            ShowGrid()
        End If
    End Sub

    Private Sub cmddelete_Click(sender As Object, e As EventArgs) Handles cmddelete.Click
        Dim ss = ""
        If Idd = 0 Then
            MsgBox("Select Record To Delete")
        Else
            If rdbSuccess.Checked = True Then
                ss = "delete from success_message where id=" & Idd & ""
            Else
                ss = "delete from fail_message where id=" & Idd & ""
            End If
            Try
            Using su As New MySqlConnection(ConStr)
                Using cu As New MySqlCommand(ss, su)
                    su.Open()
                    cu.ExecuteNonQuery()
                End Using
            End Using
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            MsgBox("Record Deleted", , "Delete Record")
            ' Clears the selection so a second delete needs a new click on the grid.
            Idd = 0

            EnableText(False)
            EnableButton(True)
            ClearText()
            ShowGrid()
        End If
    End Sub

    Private Sub cmdcancel_Click(sender As Object, e As EventArgs) Handles cmdcancel.Click
        ' Cancel discards the edit and reloads whichever table the radio button currently selects.
        If rdbSuccess.Checked = True Then
            query = "select * from success_message order by id"
        Else
            query = "select * from fail_message order by id"
        End If

        EnableText(False)
        EnableButton(True)
        ClearText()
        ShowGrid()
    End Sub

    Private Sub rdbSuccess_CheckedChanged(sender As Object, e As EventArgs) Handles rdbSuccess.CheckedChanged
        If rdbSuccess.Checked = True Then
            query = "select * from success_message order by id"
        Else
            query = "select * from fail_message order by id"
        End If
        ' An id from one table does not identify a row in the other, so the selection is dropped.
        Idd = 0
        ShowGrid()
    End Sub

    Private Sub cmdedit_Click(sender As Object, e As EventArgs) Handles cmdedit.Click
        ' Edit needs a selected row; it keeps the inputs filled from the clicked row instead of
        ' clearing them.
        If Idd = 0 Then
            MsgBox("Select Record To Edit")
            Exit Sub
        End If
        context = "edit"
        EnableText(True)
        EnableButton(False)
    End Sub
End Class
