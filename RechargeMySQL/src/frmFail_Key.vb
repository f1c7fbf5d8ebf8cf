' Maintains the Fail_Key keyword table through a form with a grid, one text box and add, save,
' delete and cancel buttons. Load binds a data adapter to the shared frmcon1 connection, and
' ShowGrid refills the grid from it after every change. Add switches to edit mode. Save or Cancel
' returns to browse mode. Keywords are lower-cased before they are checked, stored or deleted, and
' Fail_KeyDictionary is consulted and updated alongside the table.
Imports MySql.Data.MySqlClient
Public Class frmFail_Key

    Sub EnableText(ByVal enable As Boolean)
        txtFail.Enabled = enable
    End Sub
    ''' <summary>
    ''' True sets browse mode (add and delete on, save and cancel off). False sets edit mode, the
    ''' exact reverse.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Sub ClearText()
        txtFail.Clear()
    End Sub
    Private Sub frmFail_Key_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        da = New MySqlDataAdapter("select * from Fail_Key order by Keyy", frmcon1)
        ShowGrid()
        EnableText(False)
        EnableButton(True)
    End Sub
    Private Sub ShowGrid()
        Try
            ' A new DataTable on each call keeps earlier rows from piling up, so the grid shows
            ' only the current table contents.
            Dim dt As New DataTable
            da.Fill(dt)
            Me.dgbank.DataSource = dt
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        EnableText(True)
        EnableButton(False)
        ClearText()
        txtFail.Focus()
    End Sub
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        If txtFail.Text = "" Then
            MsgBox("Please Enter Keyword")
            Exit Sub
        End If
        ' The duplicate check uses the in-memory dictionary, not the table, with the same
        ' lower-casing as the insert, so "ABC" is rejected when "abc" is already present.
        If Fail_KeyDictionary.ContainsKey(txtFail.Text.ToLower()) Then
            MsgBox("Keyword Already Exist")
        Else
            dim cmdinsert as mysqlcommand
            Try
                cmdinsert = new mysqlcommand("insert into Fail_Key values (@Keyy)",frmcon1)
                cmdinsert.Parameters.AddWithValue("@Keyy", txtFail.Text.ToLower())
                cmdinsert.ExecuteNonQuery
                MsgBox("Record Saved",, "Insert Record")
                ObjFunction.Fail_Key
            Catch ex As Exception
                MsgBox(ex.Message, , "Error in Insert")
            End Try
        End If
        ' Reached after a successful save, a duplicate or a failed insert, so the form returns to
        ' browse mode in every case.
        EnableText(False)
        EnableButton(True)
        ClearText()
        ShowGrid()
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim cmddelete As MySqlCommand
        Try
            cmddelete = New MySqlCommand("delete from Fail_Key where Keyy=@Keyy", frmcon1)
            ' The keyword comes from the text box, which a grid click fills from the selected row.
            cmddelete.Parameters.AddWithValue("@Keyy", LCase(txtFail.Text))
            cmddelete.ExecuteNonQuery()
            MsgBox("Record Deleted", , "Delete Record")
            Fail_KeyDictionary.Remove(LCase(txtFail.Text))
            ClearText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        End Try
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
    End Sub

    Private Sub dgbank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgbank.Click
        ' Save is enabled only in edit mode, so a grid click there does not overwrite a keyword
        ' being typed.
        If cmdsave.Enabled = True Then Exit Sub
        Dim currentRow As Integer
        currentRow = dgbank.CurrentRowIndex
        ' A negative index means no row is current, so nothing is copied.
        If currentRow < 0 Then Exit Sub
        txtFail.Text = dgbank.Item(currentRow, 0)
    End Sub
End Class
