' Maintains bank account records in a BankDetails table through a form with a grid and four text
' boxes. Loading opens two connections, fills the grid and puts the form in browse mode with the
' inputs locked. Add or Edit switches to entry mode by setting context, unlocking the inputs and
' swapping the button states. Save then inserts or updates according to context, returns to browse
' mode and refills the grid. Clicking a grid row in browse mode copies that row's Id into ID and
' its values into the text boxes, which Edit and Delete then act on.
Imports MySql.Data.MySqlClient
Public Class frmBank
    Dim flag As Boolean
    Dim FlagPage As Boolean
    Dim pos, ID As Integer
    Dim context, s As String
    ''' <summary>
    ''' con backs the grid query set up at load, while con1 runs the inserts, updates and deletes;
    ''' both are opened once in Load and closed in FormClosed.
    ''' </summary>
    Dim con As New MySqlConnection(ConStr)
    Dim con1 As New MySqlConnection(ConStr)
    Public Sub EnableText(ByVal enable As Boolean)
        txtBanker.Enabled = enable
        txtBank.Enabled = enable
        txtIfsc.Enabled = enable
        txtAccount.Enabled = enable
    End Sub
    ''' <summary>
    ''' Save and Cancel are always the opposite of Add, Edit and Delete, so False means entry mode
    ''' and True means browse mode; dgbank_Click tests cmdsave.Enabled to tell which mode is active.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Public Sub ClearText()
        txtBanker.Clear()
        txtBank.Clear()
        txtIfsc.Clear()
        txtAccount.Clear()
    End Sub
    Private Sub frmBank_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        If con1.State = ConnectionState.Closed Then
            con1.Open()
        End If
        ' Rows come back sorted by Banker, and every later ShowGrid call reruns this same query.
        da = New MySqlDataAdapter("select * from BankDetails order by Banker", con)
        ShowGrid()
        EnableText(False)
        EnableButton(True)
    End Sub
    ''' <summary>
    ''' Fills a fresh DataTable on each call and rebinds the grid to it, so the grid reflects the
    ''' table at that moment; a failure shows the full exception text instead of propagating.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            da.Fill(dt)
            dgbank.DataSource = dt
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        txtBanker.Focus()
    End Sub
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        context = "Edit"
        EnableText(True)
        EnableButton(False)
    End Sub
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            If txtBanker.Text = "" Then
                MsgBox("Please Enter UserName")
                Exit Sub
            End If
            If txtBank.Text = "" Then
                MsgBox("Please Enter BankName")
                Exit Sub
            End If
            If txtIfsc.Text = "" Then
                MsgBox("Please Enter IFSC Code")
                Exit Sub
            End If
            If txtAccount.Text = "" Then
                MsgBox("Please Enter Account No")
                Exit Sub
            End If
            Dim cmd As MySqlCommand
            ' Only the Add button sets context to "Add"; any other value is treated as an edit of
            ' the row held in ID.
            If context = "Add" Then
                flag = False
                If flag = False Then
                    cmd = New MySqlCommand("insert into bankdetails (Banker,BankName,IFSCCode,AccountNo) values (@Banker,@BankName,@IFSCCode,@AccountNo)", con1)
                    cmd.Parameters.AddWithValue("@Banker", txtBanker.Text)
                    cmd.Parameters.AddWithValue("@BankName", txtBank.Text)
                    cmd.Parameters.AddWithValue("@IFSCCode", txtIfsc.Text)
                    cmd.Parameters.AddWithValue("@AccountNo", txtAccount.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Saved", , "Insert Record")
                End If
            Else
                ' ID stays 0 until a grid row has been clicked and is reset to 0 after a delete,
                ' so an edit without a selected row stops here with the form still in entry mode.
                If ID = 0 Then
                    MsgBox("Please select a record")
                    Exit Sub
                End If
                cmd = New MySqlCommand("update bankdetails set Banker= @Banker,BankName=@BankName,IFSCCode=@IFSCCode,AccountNo=@AccountNo where Id=" & ID & " ", con1)
                cmd.Parameters.AddWithValue("@Banker", txtBanker.Text)
                cmd.Parameters.AddWithValue("@BankName", txtBank.Text)
                cmd.Parameters.AddWithValue("@IFSCCode", txtIfsc.Text)
                cmd.Parameters.AddWithValue("@AccountNo", txtAccount.Text)
                cmd.ExecuteNonQuery()
                MsgBox("Record Updated", , "Update Record")
            End If
            ' ID is not reset here, so a later Edit keeps targeting the same row until another row
            ' is clicked.
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.ToString & ex.StackTrace)
        End Try
    End Sub
    Private Sub dgbank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgbank.Click
        ' Rows are picked up only while Save is disabled, that is in browse mode, so clicking the
        ' grid during entry cannot overwrite typed values.
        If cmdsave.Enabled = False Then
            pos = dgbank.CurrentRowIndex
            ' A negative index means the grid has no current row, for example when the table is
            ' empty.
            If pos < 0 Then
                Exit Sub
            End If
            ' Cells are read by position, so the positions must match the column order returned by
            ' select *, with Id first, then Banker, BankName, IFSCCode and AccountNo.
            ID = dgbank.Item(pos, 0)
            txtBanker.Text = dgbank.Item(pos, 1)
            txtBank.Text = dgbank.Item(pos, 2)
            txtIfsc.Text = dgbank.Item(pos, 3)
            txtAccount.Text = dgbank.Item(pos, 4)
        End If
    End Sub
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Try
            ' Deletes the row whose Id was last loaded from the grid; ID is reset afterwards.
            If ID = 0 Then
                MsgBox("Please select a record")
                Exit Sub
            End If
            Dim cmd As New MySqlCommand("delete from BankDetails where Id=" & ID & "", con1)
            cmd.ExecuteNonQuery()
            ID = 0
            MsgBox("Record Deleted", , "Delete Record")
            ' The form stays in browse mode; clearing the boxes and reloading the grid removes the
            ' deleted row from view.
            ClearText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        End Try
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' Discards the typed values without writing anything and returns to browse mode.
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmBank_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs however the form is closed, not only through btnClose, and releases both
        ' connections opened in Load.
        con.Close()
        con1.Close()
    End Sub
End Class
