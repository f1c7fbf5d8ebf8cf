' Maintains the offer_cross_check table through a grid, letting the user browse, filter by
' service, add, edit amounts, delete checked rows and test offer texts against a regular
' expression. Every reload goes through ShowGrid, which runs whatever SQL is currently held in the
' shared query field, so each caller sets query first and then calls ShowGrid. The grid's column 0
' is a selection checkbox driven by a header "select all" box. Columns 1 to 5 hold autono,
' service, sertype, offer and amount. Column 6 is also written by the regex check as a match flag.
Imports MySql.Data.MySqlClient
Imports System.Text.RegularExpressions

Public Class frmoffer_cross_check
    ''' <summary>
    ''' Set only while the header checkbox is pushing its state into every row.
    ''' </summary>
    Dim _IsSelectAllChecked As Boolean
    ''' <summary>
    ''' query holds the SELECT that ShowGrid will run next; it persists between calls, so a later
    ''' refresh reuses the last filter unless it is reset.
    ''' </summary>
    Dim Operation, query As String
    Private Sub frmoffer_cross_check_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Operation = ""
            query = ""
            ' The initial load shows every row ordered by autono, the same statement the refresh,
            ' save and delete paths restore.
            query = "select * from offer_cross_check order by autono"
            ShowGrid()
            loadService()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Fills both service combos (the add panel's and the main filter) from GlobalService in
    ''' alphabetical order, clearing them first so a repeat call does not duplicate entries.
    ''' </summary>
    Private Sub loadService()
        Try
            Dim tod As New List(Of String)
            If cmbservice.Items.Count <> 0 Then
                cmbservice.Items.Clear()
            End If
            If cmbServiceMain.Items.Count <> 0 Then
                cmbServiceMain.Items.Clear()
            End If
            tod.Clear()
            Using Conn1 As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand("select service from GlobalService order by service", Conn1)
                    Conn1.Open()
                    Using oReader As MySqlDataReader = cmd.ExecuteReader()
                        While oReader.Read()
                            cmbservice.Items.Add(oReader("service").ToString)
                            cmbServiceMain.Items.Add(oReader("service").ToString)
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox("Load Service" + ex.Message + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the SQL in query, reading columns by name, so the query must return
    ''' Autono, Service, SerType, offer and amount.
    ''' </summary>
    Private Sub ShowGrid()
        Try

            Dim i As Integer

            dgOffer.Rows.Clear()

            Using Con As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, Con)
                    ' 60 * 60 * 4 gives 14400 seconds, allowing a long-running select four hours
                    ' before timing out.
                    cmd.CommandTimeout = 60 * 60 * 4
                    Con.Open()
                    Using sdr As MySqlDataReader = cmd.ExecuteReader
                        While sdr.Read
                            i = dgOffer.Rows.Add
                            dgOffer.Rows(i).Cells(1).Value = sdr("Autono").ToString
                            dgOffer.Rows(i).Cells(2).Value = sdr("Service").ToString
                            dgOffer.Rows(i).Cells(3).Value = sdr("SerType").ToString
                            dgOffer.Rows(i).Cells(4).Value = sdr("offer").ToString
                            dgOffer.Rows(i).Cells(5).Value = sdr("amount").ToString
                        End While
                    End Using
                End Using
            End Using
            ' Runs after every reload so the header checkbox is unticked again once the rows have
            ' been replaced.
            AddSelectAllCheckBox(dgOffer)
        Catch ex As Exception
            MsgBox("Show Grid" + ex.Message + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the header checkbox only once; the ContainsKey check means later calls just reset
    ''' it, so its Click and dirty-state handlers are never attached twice.
    ''' </summary>
    Private Sub AddSelectAllCheckBox(ByVal theDataGridView As DataGridView)
        If theDataGridView.Controls.ContainsKey("SelectAll") Then
            CType(theDataGridView.Controls("SelectAll"), CheckBox).Checked = False
            Return
        End If
        Dim _HeaderCheckBox As CheckBox = New CheckBox()

        'Set CheckBox Properties
        _HeaderCheckBox.Name = "SelectAll"
        _HeaderCheckBox.Size = New Size(14, 14)

        'Get CellDisplayRectangle using GetCellDisplayRectangle method
        'by doing this CheckBox placed at center of header cell
        Dim _Rectangle As Rectangle = theDataGridView.GetCellDisplayRectangle(0, -1, True)

        ' Centres the 14x14 box in column 0's header cell; for a header 50 wide and 20 high at
        ' (0,0), the box lands at (18,3).
        _HeaderCheckBox.Location = New Point(_Rectangle.Location.X +
            (_Rectangle.Width - _HeaderCheckBox.Width) / 2,
            _Rectangle.Location.Y +
            (_Rectangle.Height - _HeaderCheckBox.Height) / 2)

        _HeaderCheckBox.BackColor = Color.White
        theDataGridView.Controls.Add(_HeaderCheckBox)
        AddHandler _HeaderCheckBox.Click, AddressOf HeaderCheckBox_Click
        AddHandler theDataGridView.CurrentCellDirtyStateChanged,
            AddressOf DataGridView_CurrentCellDirtyStateChanged
    End Sub

    ''' <summary>
    ''' Copies the header box's checked state into column 0 of every row, then ends the edit so the
    ''' grid shows the new values.
    ''' </summary>
    Private Sub HeaderCheckBox_Click(ByVal sender As Object,
        ByVal e As EventArgs)

        _IsSelectAllChecked = True

        'CheckBox as a Sender
        Dim _HeaderCheckBox As CheckBox = CType(sender, CheckBox)

        Dim _DataGridView As DataGridView =
            CType(_HeaderCheckBox.Parent, DataGridView)

        'Set the checkbox of each row
        For Each _Row As DataGridViewRow In _DataGridView.Rows
            _Row.Cells(0).Value = _HeaderCheckBox.Checked
        Next

        'Update/Refresh the rows and cells on DataGridView
        _DataGridView.EndEdit()
        _IsSelectAllChecked = False
    End Sub

    ''' <summary>
    ''' Commits a checkbox edit as soon as it is clicked, so code reading a cell's Value, such as
    ''' the delete loop, sees the new tick rather than the old value while the cell is still in edit
    ''' mode.
    ''' </summary>
    Private Sub DataGridView_CurrentCellDirtyStateChanged(
        ByVal sender As Object, ByVal e As EventArgs)

        'GetDataGridView by Converting Sender to DataGridView
        Dim _DataGridView As DataGridView = CType(sender, DataGridView)

        'Commit the changes if it is checkbox
        If TypeOf (_DataGridView.CurrentCell) Is DataGridViewCheckBoxCell Then
            _DataGridView.CommitEdit(
                DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    ''' <summary>
    ''' Deletes each row whose column 0 is ticked, using its autono from column 1, then reloads the
    ''' full list.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            Dim rs As String
            Dim autono As Integer = 0
            rs = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rs = vbYes Then
                For i = 0 To dgOffer.Rows.Count - 1
                    If dgOffer.Item(0, i).Value = True Then
                        autono = dgOffer.Item(1, i).Value
                        ' Each row gets its own connection, opened through ConStr1 rather than
                        ' ConStr.
                        Using con2 As New MySqlConnection(ConStr1)
                            Using cmd As New MySqlCommand("delete from offer_cross_check where autono=" & autono, con2)
                                con2.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                    End If
                Next
                MsgBox("Deleted Successfully")
                query = "select * from offer_cross_check order by autono"
                ShowGrid()
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Writes column 5 and columns 6 to 9 back as amount and amount1 to amount4 for each row,
    ''' matched by the autono in column 1.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim count, i As Integer
            count = dgOffer.Rows.Count
            If count > 1 Then
                ' Stops at count - 2, leaving out the last grid row, as the regex check and its
                ' total label also do.
                For i = 0 To count - 2
                    ' Rows with an empty amount cell are left unchanged in the database.
                    If dgOffer.Rows(i).Cells(5).Value <> "" Then
                        Using con As New MySqlConnection(ConStr)
                            Using cmd As New MySqlCommand("update offer_cross_check set amount=@amount,amount1=@amount1,amount2=@amount2,amount3=@amount3,amount4=@amount4 where autono=@autono", con)
                                cmd.Parameters.AddWithValue("@amount", dgOffer.Rows(i).Cells(5).Value)
                                cmd.Parameters.AddWithValue("@amount1", dgOffer.Rows(i).Cells(6).Value)
                                cmd.Parameters.AddWithValue("@amount2", dgOffer.Rows(i).Cells(7).Value)
                                cmd.Parameters.AddWithValue("@amount3", dgOffer.Rows(i).Cells(8).Value)
                                cmd.Parameters.AddWithValue("@amount4", dgOffer.Rows(i).Cells(9).Value)
                                cmd.Parameters.AddWithValue("@autono", dgOffer.Rows(i).Cells(1).Value)
                                con.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using

                    End If
                Next
            End If
            ' The success message and reload happen even when no row was updated.
            MsgBox("Submitted Successfully")
            query = "select * from offer_cross_check order by autono"
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Try
            query = "select * from offer_cross_check order by autono"
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the entry fields and shows the add panel; nothing is written until btnSubnit is
    ''' pressed.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        txtAmt.Clear()
        txtMsg.Clear()
        cmbservice.Text = ""
        cmbapptype2.Text = ""
        Panel1.Visible = True
    End Sub

    ''' <summary>
    ''' Inserts one new row from the panel fields; autono is not supplied, so it comes from the
    ''' database.
    ''' </summary>
    Private Sub btnSubnit_Click(sender As Object, e As EventArgs) Handles btnSubnit.Click
        Try
            Using con As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand("insert into offer_cross_check (service,sertype,offer,amount) values (@service,@sertype,@offer,@amount)", con)
                    cmd.Parameters.AddWithValue("@service", cmbservice.Text)
                    cmd.Parameters.AddWithValue("@sertype", cmbapptype2.Text)
                    cmd.Parameters.AddWithValue("@offer", txtMsg.Text)
                    cmd.Parameters.AddWithValue("@amount", txtAmt.Text)
                    con.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace)
        End Try
        ' These steps sit outside the Try, so the panel closes and the grid reloads even when the
        ' insert failed.
        Panel1.Visible = False
        query = "select * from offer_cross_check order by autono"
        ShowGrid()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        txtAmt.Clear()
        txtMsg.Clear()
        cmbservice.Text = ""
        cmbapptype2.Text = ""
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Runs the pattern in txtRegex against each row's offer text, with both text and pattern
    ''' lower-cased, and marks each row as matching or not.
    ''' </summary>
    Private Sub btnRegex_Click(sender As Object, e As EventArgs) Handles btnRegex.Click
        Dim mobno As String = ""
        Dim txt As String = ""
        Dim count As Integer = 0
        Try
            For i = 0 To dgOffer.Rows.Count - 2
                txt = LCase(dgOffer.Item(4, i).Value.Trim)
                Dim m As Match
                Dim mc As MatchCollection = Regex.Matches(txt, LCase(txtRegex.Text.Trim))

                ' A row with no match is painted maroon with white text and its column 6 flag is
                ' set False.
                If mc.Count = 0 Then
                    dgOffer.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.Maroon
                    dgOffer.Rows(i).DefaultCellStyle.ForeColor = System.Drawing.Color.White
                    dgOffer.Item(6, i).Value = False
                Else
                    ' A matching row is repainted white with black text only if it was not already
                    ' flagged, and each match adds one to count.
                    If dgOffer.Item(6, i).Value = False Then
                        dgOffer.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.White
                        dgOffer.Rows(i).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                    End If

                    dgOffer.Item(6, i).Value = True
                    count = count + 1
                End If
                For Each m In mc
                    mobno = mobno & "|" & m.ToString
                Next
            Next
            ' The subtraction binds before the concatenation, so with 11 grid rows the label reads
            ' "Total Count: 10".
            lblTot.Text = "Total Count: " & dgOffer.RowCount - 1.ToString
            lblchecked.Text = "Total Checked Count: " & count.ToString
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Filters the grid to the chosen service; the value is passed through MySqlHelper.EscapeString
    ''' before being placed inside the quoted SQL literal, and the filter stays in query for later
    ''' refreshes until reset.
    ''' </summary>
    Private Sub cmbServiceMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbServiceMain.SelectedIndexChanged
        query = "select * from offer_cross_check where service='" & MySqlHelper.EscapeString(cmbServiceMain.Text) & "' order by autono"
        ShowGrid()
    End Sub

End Class
