' Lists SMS rows from the MySQL table named in Switch ("received" or "archived_received") in a
' DataGridView, one page at a time, and lets the user search, mark rows read, delete them, count
' rows per mobile number and export to Excel, CSV or text. Two shared strings drive everything:
' query feeds ReadFolder, which refills the grid, and expquery feeds WriteText and WriteExcel.
' Load, search, "all", cancel and the four paging buttons each rewrite these strings and then call
' ReadFolder. LoadGridCount, alltool_Click and cmdsearch_Click_1 set totrow, totpg, pgnum and the
' SrchDate/AllClick flags, and the paging buttons read these to rebuild query with a LIMIT offset.
' A header checkbox added at load drives check column 0, which delete and mark-read use to choose
' rows by AutoNo and MobileNo.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.IO.StreamWriter
Imports Excel = Microsoft.Office.Interop.Excel

Public Class frmInboxRecharge

    Dim str As String
    Dim filename As String
    Dim pname As String
    Dim query As String
    Dim expquery As String
    Dim ext As String
    ''' <summary>
    ''' Name of the table that every query targets. It is assigned only the literals "received" (at
    ''' load and in btnSwitch_Click) and "archived_received" (in btnSwitch_Click), and it is
    ''' concatenated straight into the SQL text.
    ''' </summary>
    Dim Switch As String
    ''' <summary>
    ''' a holds one export row for WriteText: six slots, of which indices 0 to FieldCount-1 are
    ''' filled from the five columns that expquery selects.
    ''' </summary>
    Dim files(), a(5), fls(50) As String
    Dim mobile, mes, strdttime, strdttime1 As String
    Dim ToDate As String
    Dim FromDate As String
    ''' <summary>The mobile and text conditions of the last search, which its count and paging add to the date range.</summary>
    Dim SrchFilter As String
    Dim f As System.IO.FileInfo
    Dim sr As StreamReader
    ''' <summary>
    ''' count is set to LimitCount by each counting routine and compared against it in
    ''' cmdfirst_Click and cmdlast_Click, so it does not hold the number of matched rows.
    ''' </summary>
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    ''' <summary>
    ''' In cmdsearch_Click_1, flag records that a WHERE condition is already present, so the next
    ''' condition gets a leading " and ". _IsSelectAllChecked mutes DataGridView_CellChecked while
    ''' the header checkbox writes to every row.
    ''' </summary>
    Dim first, flag, _IsSelectAllChecked As Boolean
    ''' <summary>
    ''' SrchDate and AllClick choose which query the paging buttons rebuild. SrchDate is tested
    ''' first (date range plus SrchFilter), then AllClick (the whole table); if neither is set,
    ''' paging uses today's rows. LoadGridCount clears both flags.
    ''' </summary>
    Dim SrchDate As Boolean
    Dim AllClick As Boolean
    Dim SwitchFlag As Boolean
    ''' <summary>
    ''' totrow is the row count of the current view, totpg is the number of pages of LimitCount
    ''' rows, and pgnum is the 1-based current page.
    ''' </summary>
    Dim totrow As Integer
    Dim pgnum As Integer
    Dim totpg As Integer
    Dim Total As Integer

    ''' <summary>
    ''' The order matters here. Switch must be set before LoadGridCount builds its count SQL, and
    ''' query must be set before ReadFolder runs. Panel1 (search) and Panel2 (per-number count)
    ''' start hidden.
    ''' </summary>
    Private Sub frmInbox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SwitchFlag = False
        Switch = "received"
        Call LoadGridCount()
        ' Compares the date part of createddttime, formatted as yyyy-MM-dd, with the current day
        ' as a string, and returns newest first, capped at LimitCount rows.
        query = "select * from " + Switch + " where DATE_FORMAT(createddttime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "'  order by autono desc Limit " & LimitCount
        ' Here expquery carries the same LIMIT, so an export made straight after load writes at
        ' most one page. canceltool_Click instead builds expquery with no limit.
        expquery = "select MobileNo,Message,CreateddtTime,Channel,ReadMsg from " + Switch + " where DATE_FORMAT(createddttime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "'  order by autono desc Limit " & LimitCount
        ' Called once, before the first fill. The checkbox is positioned from the header rectangle
        ' of column 0 as it is laid out at this point.
        AddSelectAllCheckBox(Me.dgvInbox)
        ReadFolder()
        Panel1.Hide()
        Panel2.Hide()
    End Sub

    ''' <summary>
    ''' Clears the grid and refills it from whatever query currently holds. Each reader column is
    ''' mapped by name into grid columns 1 to 6, and check column 0 is left empty. sno counts the
    ''' rows on this page for lblRecords. On an exception the grid keeps the rows added so far and
    ''' the error is shown.
    ''' </summary>
    Private Sub ReadFolder()
        Dim sno As Integer = 0
        Try
            first = True
            dgvInbox.Rows.Clear()
            Using con As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, con)
                    ' 14400 seconds is four hours; the same timeout is used for the export and
                    ' count queries.
                    cmd.CommandTimeout = 14400
                    con.Open()
                    Using r As MySqlDataReader = cmd.ExecuteReader
                        While r.Read
                            ' Rows.Add returns the index of the new row, which addresses every
                            ' cell set below.
                            j = dgvInbox.Rows.Add()
                            dgvInbox.Item(1, j).Value = r("AutoNo")
                            dgvInbox.Item(2, j).Value = r("MobileNo")
                            dgvInbox.Item(3, j).Value = r("Message")
                            dgvInbox.Item(4, j).Value = r("CreatedDtTime")
                            dgvInbox.Item(5, j).Value = r("Channel")
                            dgvInbox.Item(6, j).Value = r("ReadMsg")
                            sno += 1
                        End While
                    End Using
                End Using
            End Using
            ' Shows how many rows this page holds, not totrow.
            lblRecords.Text = sno & " Record(s)"
        Catch ex As Exception
            MsgBox(ex.Message + Chr(13) + Chr(10) + ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub deletetool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletetool.Click
        Call DeleteRecords()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes each ticked row with its own connection, matching both autono
    ''' and mobileno taken from grid columns 1 and 2. ReadFolder runs afterwards whether the user
    ''' answered Yes or No.
    ''' </summary>
    Private Sub DeleteRecords()
        Dim str As String
        Try
            ' The DialogResult is stored in the local String and compared back with
            ' DialogResult.Yes through VB's implicit conversions.
            str = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If str = Windows.Forms.DialogResult.Yes Then
                For index As Integer = 0 To dgvInbox.Rows.Count - 1
                    ' A check cell that was never ticked holds Nothing, which compares as False,
                    ' so only rows explicitly ticked are affected.
                    If dgvInbox(0, index).Value = True Then
                        no = CInt(dgvInbox(1, index).Value)
                        mobile = dgvInbox(2, index).Value
                        Using con As New MySqlConnection(ConStr)
                            ' Only the table name is concatenated; the mobile number and autono
                            ' are bound as parameters.
                            Using cmd As New MySqlCommand("delete from " + Switch + " where mobileno=@mobileno and autono=@autono", con)
                                cmd.Parameters.AddWithValue("@mobileno", mobile)
                                cmd.Parameters.AddWithValue("@autono", no)
                                con.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                    End If
                Next
            End If
            ' Rerunning the unchanged query refreshes the current page without moving the pager.
            ReadFolder()
        Catch ex As Exception
            MsgBox(ex.Message + Chr(13) + Chr(10) + ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Picks rows the same way as DeleteRecords but sets readmsg to True without asking for
    ''' confirmation and without a Try block, then reloads the current page.
    ''' </summary>
    Private Sub markreadtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles markreadtool.Click
        For index As Integer = 0 To dgvInbox.Rows.Count - 1
            If dgvInbox(0, index).Value = True Then
                no = CInt(dgvInbox(1, index).Value)
                mobile = dgvInbox(2, index).Value
                Using con As New MySqlConnection(ConStr)
                    Using cmd As New MySqlCommand("update " + Switch + " set readmsg=True where mobileno=@mobileno and autono=@autono", con)
                        cmd.Parameters.AddWithValue("@mobileno", mobile)
                        cmd.Parameters.AddWithValue("@autono", no)
                        con.Open()
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            End If
        Next
        ReadFolder()
    End Sub

    ''' <summary>
    ''' The exported content comes from expquery, not from the rows on screen. The format is chosen
    ''' by the text after the last dot: xls and xlsx go to WriteExcel, while txt and csv both go to
    ''' WriteText, which writes comma-separated lines either way. Cancelling the dialog leaves
    ''' FileName empty, so nothing is written.
    ''' </summary>
    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str
            If str <> "" Then
                Try
                    ' For example, a file named "Inbox.XLSX" yields "xlsx" after ToLower and takes
                    ' the Excel branch.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        ' WriteExcel reads ext to decide which template file to copy.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower()
                        Call WriteExcel()
                        MsgBox("Export Completed")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        Call WriteText()
                        MsgBox("Export Completed")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        Call WriteText()
                        MsgBox("Export Completed")
                    Else
                        MsgBox("Invalid File Type", , "Invalid Type")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString() + Chr(13) + Chr(10) + ex.Message)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message + Chr(13) + Chr(10) + ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' The StreamWriter creates or overwrites the file before the query runs. Finally closes it
    ''' even when the query fails, which leaves a file holding only the header line or a partial
    ''' export.
    ''' </summary>
    Private Sub WriteText()
        Dim sw As StreamWriter
        sw = New StreamWriter(filename)
        Try
        sw.WriteLine("Mobile No,Message,Created Date Time,Channel,Read")

        Using con As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand(expquery, con)
                cmd.CommandTimeout = 14400
                con.Open()
                Using r As MySqlDataReader = cmd.ExecuteReader
                    While r.Read
                        For i = 0 To r.FieldCount - 1
                            ' A DBNull field's ToString is "", and VB treats Nothing as "" in
                            ' string comparison, so null fields are stored as an empty string.
                            If r(i).ToString <> Nothing Then
                                ' expquery selects five columns, which fits within a's six slots.
                                a(i) = r(i)
                            Else
                                a(i) = ""
                            End If
                        Next
                        ' Joins the row with commas after passing each value through CsvField. For
                        ' example, values A, B, C, D and E give one line with five comma-separated
                        ' fields.
                        str = CsvField(a(0))
                        For i = 1 To r.FieldCount - 1
                            str = str & "," & CsvField(a(i))
                        Next
                        sw.WriteLine(str)
                    End While
                End Using
            End Using
        End Using

        Finally
            sw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies a template workbook over the chosen file, opens it through Excel interop and writes
    ''' the expquery rows into columns A to E, starting at row 2. Finally closes the workbook
    ''' without saving again and quits Excel even when an error occurs, so no Excel process is left
    ''' from this method.
    ''' </summary>
    Private Sub WriteExcel()

        Dim oXL As Excel.Application
        Dim oWB As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet
        oXL = New Excel.Application
        Try
        Dim source As String
        ' Strips "\bin\debug" from the startup path without regard to case, so a run from
        ' X\bin\Debug looks for the template in X\Excel.
        source = Replace(Application.StartupPath, "\bin\debug", "", 1, -1, vbTextCompare)
        If ext = "xlsx" Then
            source = source + "\Excel\DummyInbox.xlsx"
        Else
            source = source + "\Excel\DummyInbox.xls"
        End If
        Dim dest As FileInfo = New FileInfo(source)
        ' Passing True to CopyTo replaces any existing file at the chosen path with the template.
        dest.CopyTo(filename, True)

        oWB = oXL.Workbooks.Open(filename)
        oSheet = oWB.ActiveSheet
        k = 2
        Using con As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand(expquery, con)
                cmd.CommandTimeout = 14400
                con.Open()
                Using r As MySqlDataReader = cmd.ExecuteReader
                    While r.Read
                        ' Character code 65 is "A", so i from 0 to 4 writes cells A to E. The
                        ' first record lands in A2:E2 and the second in A3:E3.
                        j = 65
                        i = 0
                        For i = 0 To 4
                            oSheet.Range(Chr(j) & k).Value = r(i)
                            j = j + 1
                        Next
                        k = k + 1
                    End While
                End Using
            End Using
        End Using
        ' The explicit Save is what keeps the data, because Close(False) in Finally discards
        ' unsaved changes.
        oWB.Save()
        Finally
            '***** Release resources *****
            If oWB IsNot Nothing Then oWB.Close(False)
            oXL.Quit()
        End Try
        oSheet = Nothing
        oWB = Nothing
        oXL = Nothing
    End Sub

    ''' <summary>
    ''' There is no Handles clause on this method. When it is attached, the Delete key goes through
    ''' the same confirmation as the toolbar button.
    ''' </summary>
    Private Sub lsvinbox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            Call DeleteRecords()
        End If
    End Sub

    ''' <summary>
    ''' The panel is reset and shown only when it is hidden. AllClick is cleared here, but SrchDate
    ''' is left as it was.
    ''' </summary>
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click

        If Not Panel1.Visible Then
            AllClick = False
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            txtmobile.Clear()
            txtmes.Clear()
            txtdtfrom.Focus()
            Panel1.Show()
        End If
    End Sub

    ''' <summary>
    ''' Returns to today's view. LoadGridCount resets paging and both flags first; query is then
    ''' capped at LimitCount, while expquery is left uncapped so an export writes all of today's
    ''' rows.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        Call LoadGridCount()
        query = "select * from " + Switch + " where DATE_FORMAT(createddttime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc limit " & LimitCount
        expquery = "select MobileNo,Message,CreateddtTime,Channel,ReadMsg from " + Switch + " where DATE_FORMAT(createddttime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc"
        ReadFolder()
        Panel1.Hide()
    End Sub

    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        Panel2.Hide()
    End Sub

    ''' <summary>
    ''' Adds one left-aligned header column to lsvcount.
    ''' </summary>
    Private Sub CreateColumn111(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvcount.Columns.Add(col)
    End Sub

    ''' <summary>
    ''' Shows Panel2 listing how many rows each mobile number has in the whole Switch table, with no
    ''' date filter. lsvcount.Clear removes both items and columns, which is why the two columns are
    ''' added again on each click.
    ''' </summary>
    Private Sub counttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles counttool.Click
        Panel2.Show()
        lsvcount.View = View.Details
        lsvcount.Clear()
        CreateColumn111("Mobile No", 200)
        CreateColumn111("No. of Time", 100)
        Using con As New MySqlConnection(ConStr)
            Using command As New MySqlCommand("select mobileno,count(*) from " + Switch + " group by mobileno ", con)
                command.CommandTimeout = 14400
                con.Open()
                Using r As MySqlDataReader = command.ExecuteReader
                    While r.Read
                        li = New ListViewItem
                        li.Text = r(0)
                        For i = 1 To r.FieldCount - 1
                            ' A null value becomes a single space so the subitem count stays the
                            ' same on every line.
                            If r(i).ToString <> Nothing Then
                                li.SubItems.Add(r(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                        Next
                        lsvcount.Items.Add(li)
                    End While
                End Using
            End Using
        End Using
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches to paging over the whole table. It counts every row on frmcon and sets AllClick so
    ''' the paging buttons drop the date filter. For example, with totrow 250 and LimitCount 100,
    ''' 250 Mod 100 = 50 &gt; 0, so totpg = 2 + 1 = 3; with totrow 200 the remainder is 0, so totpg
    ''' = 2.
    ''' </summary>
    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        SrchDate = False
        AllClick = True
        Dim cmd1 As New MySqlCommand("select count(*) from " + Switch + " order by autono desc", frmcon)
        totrow = cmd1.ExecuteScalar
        pgnum = 1
        If totrow Mod LimitCount > 0 Then
            totpg = CInt(Math.Truncate(totrow / LimitCount) + 1)
        Else
            totpg = CInt(Math.Truncate(totrow / LimitCount))
        End If
        count = LimitCount
        If count > 0 Then
            ' The & sits inside the quotes, so it appears literally, as in "1 To & 100". The label
            ' shows LimitCount even when fewer rows exist.
            lblrec.Text = "1 To & " & count
        End If
        query = "select * from " + Switch + " order by autono desc limit " & LimitCount
        expquery = "select MobileNo,Message,CreateddtTime,Channel,ReadMsg from " + Switch + " order by autono desc limit " & LimitCount
        ReadFolder()
    End Sub


    ''' <summary>
    ''' Counts today's rows on frmcon, resets pgnum to 1, recomputes totpg with the same Mod rule as
    ''' alltool_Click, and clears both view flags so paging rebuilds today's query. Switch must
    ''' already be set.
    ''' </summary>
    Public Sub LoadGridCount()
        SrchDate = False
        AllClick = False
        Dim cmd1 As New MySqlCommand("select count(*) from " + Switch + " where DATE_FORMAT(createddttime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc", frmcon)
        totrow = cmd1.ExecuteScalar
        pgnum = 1
        If totrow Mod LimitCount > 0 Then
            totpg = CInt(Math.Truncate(totrow / LimitCount) + 1)
        Else
            totpg = CInt(Math.Truncate(totrow / LimitCount))
        End If
        count = LimitCount
        If count > 0 Then
            lblrec.Text = "1 To & " & count
        End If
    End Sub

    ''' <summary>
    ''' Places a 14x14 checkbox as a child control of the grid, over the column 0 header; row index
    ''' -1 in GetCellDisplayRectangle addresses the header. Its name "SelectAll" is how
    ''' DataGridView_CellChecked finds it again. The method also wires the header click, the value
    ''' change and the dirty-state commit handlers.
    ''' </summary>
    Private Sub AddSelectAllCheckBox(ByVal theDataGridView As DataGridView)
        Dim colHeaderChkBoxPos As Rectangle
        Dim headerChkBox As New CheckBox()
        headerChkBox.Name = "SelectAll"
        headerChkBox.Size = New Size(14, 14)
        colHeaderChkBoxPos = theDataGridView.GetCellDisplayRectangle(0, -1, True)

        ' Align the checkbox in the center of the header cell
        headerChkBox.Location = New Point(colHeaderChkBoxPos.Location.X + (colHeaderChkBoxPos.Width - headerChkBox.Width) / 2, colHeaderChkBoxPos.Location.Y + (colHeaderChkBoxPos.Height - headerChkBox.Height) / 2)
        headerChkBox.BackColor = Color.White
        theDataGridView.Controls.Add(headerChkBox)

        AddHandler headerChkBox.Click, AddressOf HeaderCheckBox_Click
        AddHandler theDataGridView.CellValueChanged, AddressOf DataGridView_CellChecked
        AddHandler theDataGridView.CurrentCellDirtyStateChanged, AddressOf DataGridView_CurrentCellDirtyStateChanged
    End Sub

    ''' <summary>
    ''' Raising the flag first stops each per-row value change from rerunning the all-rows scan in
    ''' DataGridView_CellChecked. EndEdit then commits the values just written.
    ''' </summary>
    Private Sub HeaderCheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        _IsSelectAllChecked = True
        Dim headerCheckBox As CheckBox = DirectCast(sender, CheckBox)
        Dim theDataGridView As DataGridView = DirectCast(headerCheckBox.Parent, DataGridView)

        ' Loop through all the rows and set the checkbox state based on the header checkbox.
        For Each row As DataGridViewRow In theDataGridView.Rows
            row.Cells(0).Value = headerCheckBox.Checked
        Next

        theDataGridView.EndEdit()
        _IsSelectAllChecked = False
    End Sub

    ''' <summary>
    ''' When a row is ticked, this also fills txtmessage from the ticked rows and sets the header
    ''' checkbox only if every row is ticked.
    ''' </summary>
    Private Sub DataGridView_CellChecked(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim theDataGridView As DataGridView = DirectCast(sender, DataGridView)

        ' If currently all rows are being checked as a "batch" operation, then skip the logic until
        ' after the operation is complete.
        If _IsSelectAllChecked Then
            Return
        End If

        ' Checkbox checked/unchecked, verify the state of the header checkbox
        If e.ColumnIndex = 0 Then ' we only care about clicks in the CheckBox-column
            ' We were unchecked then no checkbox in the column is checked so don't spin through and set the header checkbox as checked.
            If theDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
                DirectCast(theDataGridView.Controls("SelectAll"), CheckBox).Checked = False
                txtmessage.Text = ""
            Else

                Dim AllCheckBoxesChecked As Boolean = True

                Dim msg As String = ""
                ' Header checkbox should be marked checked if and only if all checkboxes in the column are checked
                For Each row As DataGridViewRow In theDataGridView.Rows
                    Dim r, c As Object
                    ' msg is reset at each ticked row, so after this loop it holds the fields of
                    ' the last ticked row only. It joins the cells from column 2 onward with "; ",
                    ' for example "M; Hi; ...; ". Column 1 (AutoNo) is left out.
                    For r = 0 To dgvInbox.Rows.Count - 1
                        If dgvInbox(0, r).Value = True Then
                            msg = ""
                            For c = 1 To dgvInbox.ColumnCount - 1
                                If c = 1 Then
                                    msg = msg.Replace(";", "")
                                Else
                                    ' A cell whose text is exactly one space adds nothing to msg.
                                    If dgvInbox.Item(c, r).Value.ToString() = " " Then
                                    Else
                                        msg = msg & dgvInbox.Item(c, r).Value & "; "
                                    End If
                                End If
                            Next
                        End If
                    Next
                    txtmessage.Text = msg
                    ' The first unticked row ends the scan and leaves AllCheckBoxesChecked False.
                    If row.Cells(0).Value = False Then
                        AllCheckBoxesChecked = False
                        Exit For
                    End If
                Next

                DirectCast(theDataGridView.Controls("SelectAll"), CheckBox).Checked = AllCheckBoxesChecked
            End If
        End If
    End Sub

    Private Sub DataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim theDataGridView As DataGridView = DirectCast(sender, DataGridView)
        ' This fixes a quirk in the DataGridView control where checkbox column cells don't commit the new value until the cell focus
        ' is lost.
        If TypeOf theDataGridView.CurrentCell Is DataGridViewCheckBoxCell Then
            theDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Copies the picker's text into the box that cmdsearch_Click_1 validates and parses; the two
    ''' CloseUp handlers mirror each other.
    ''' </summary>
    Private Sub dtpfrom_CloseUp_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    ''' <summary>
    ''' Both dates are required. The date range always comes first, followed by optional
    ''' mobile-number and message LIKE conditions built from escaped input, and the non-date part is
    ''' saved in SrchFilter so the count and the paging queries can add it again.
    ''' </summary>
    Private Sub cmdsearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        If txtdtfrom.Text = "" And txtdtto.Text = "" And txtmobile.Text = "" And txtmes.Text = "" Then
            MsgBox("Enter Details for Proper Search.", , "Enter Details")
            Exit Sub
        End If
        If txtdtfrom.Text = "" Or txtdtto.Text = "" Then
            MsgBox("Enter Details Proper Date for Search.", , "Enter Details")
            Exit Sub
        End If
        Dim dtChk As DateTime
        ' dtChk is discarded; only whether both texts parse matters. Convert.ToDateTime parses the
        ' same texts again further down.
        If Not DateTime.TryParse(txtdtfrom.Text, dtChk) OrElse Not DateTime.TryParse(txtdtto.Text, dtChk) Then
            MsgBox("Enter Details Proper Date for Search.", , "Enter Details")
            Exit Sub
        End If
        flag = False
        query = "select * from " + Switch + " where"
        expquery = "select MobileNo,Message,CreateddtTime,Channel,ReadMsg from " + Switch + " where"
        ' The checks above guarantee both dates are present, so this branch always runs, and flag
        ' is True before any later condition is added.
        If txtdtfrom.Text <> "" And txtdtto.Text <> "" Then
            If flag Then
                query = query + " and "
                expquery = expquery + " and "
            End If
            expquery = expquery + " DATE_FORMAT(CreateddtTime, '%Y-%m-%d')  between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "
            query = query + " DATE_FORMAT(CreateddtTime, '%Y-%m-%d')  between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "
            flag = True
            SrchDate = True
            ToDate = txtdtto.Text
            FromDate = txtdtfrom.Text
        End If
        ' Marks where the date clause ends. Everything appended after this point becomes
        ' SrchFilter; for example, searching only for mobile "12" gives " and  mobileno like
        ' '%12%' ".
        Dim dateEnd As Integer = query.Length
        If txtmobile.Text <> "" Then
            If flag Then
                query = query + " and "
                expquery = expquery + " and "
            End If
            query = query + " mobileno like '%" + MySqlHelper.EscapeString(txtmobile.Text) + "%' "
            expquery = expquery + " mobileno like '%" + MySqlHelper.EscapeString(txtmobile.Text) + "%' "
            flag = True
        End If
        If txtmes.Text <> "" Then
            If flag Then
                query = query + " and "
                expquery = expquery + " and "
            End If
            ' Applying LCase to both the column and the input makes this a case-insensitive
            ' substring match.
            query = query + " lcase(message) like '%" & MySqlHelper.EscapeString(LCase(txtmes.Text)) & "%' "
            expquery = expquery + " lcase(message) like '%" & MySqlHelper.EscapeString(LCase(txtmes.Text)) & "%' "
        End If
        SrchFilter = query.Substring(dateEnd)
        query = query + " order by autono desc limit " & LimitCount
        ' expquery has no LIMIT, so an export writes every matching row.
        expquery = expquery + " order by autono desc"

        ' The count and the later paging queries take the same mobile and text filters as the
        ' first page.
        Dim cmd1 As New MySqlCommand("select count(*) from " + Switch + " where DATE_FORMAT(createddttime, '%Y-%m-%d')  between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'" & SrchFilter & " order by autono desc", frmcon)
        totrow = cmd1.ExecuteScalar
        pgnum = 1
        If totrow Mod LimitCount > 0 Then
            totpg = CInt(Math.Truncate(totrow / LimitCount) + 1)
        Else
            totpg = CInt(Math.Truncate(totrow / LimitCount))
        End If
        count = LimitCount
        If count > 0 Then
            ' When fewer than a page match, the label ends at totrow; for example, totrow 37 with
            ' LimitCount 100 shows "1 To & 37".
            If totrow < count Then
                lblrec.Text = "1 To & " & totrow
            Else
                lblrec.Text = "1 To & " & count
            End If
        End If
        ReadFolder()
        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Clears the inputs without running any query.
    ''' </summary>
    Private Sub cmdreset_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtmobile.Clear()
        txtmes.Clear()
        txtdtfrom.Focus()
    End Sub

    ''' <summary>
    ''' Restores today's view with a fixed cap of 1000 rows instead of LimitCount, and leaves the
    ''' paging counters and flags as they were.
    ''' </summary>
    Private Sub cmdcancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        query = "select * from " + Switch + " where DATE_FORMAT(createddttime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc limit 1000"
        expquery = "select MobileNo,Message,CreateddtTime,Channel,readmsg from " + Switch + " where DATE_FORMAT(createddttime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc"
        ReadFolder()
        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Rebuilds the page 1 query (offset 0) for whichever view the flags select. Any exception is
    ''' discarded by the empty Catch.
    ''' </summary>
    Private Sub cmdfirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdfirst.Click
        Try
            pgnum = 1
            If count >= LimitCount Then
                lblrec.Text = "1 To & " & (pgnum * LimitCount)
            Else
                lblrec.Text = "1 To & " & count
            End If
            If SrchDate Then
                query = "Select * from " + Switch + " where DATE_FORMAT(CreateddtTime, '%Y-%m-%d')  between '" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "'" & SrchFilter & " order by autono desc" & " limit 0," & LimitCount
            ElseIf AllClick Then
                query = "Select * from " + Switch + " order by autono desc" & " limit 0," & LimitCount
            Else
                query = "Select * from " + Switch + " where DATE_FORMAT(CreateddtTime, '%Y-%m-%d')= '" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc" & " limit 0," & LimitCount
            End If
            ReadFolder()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Steps back one page unless already on page 1. For example, going from page 3 to page 2 with
    ''' LimitCount 100 gives "limit 100,100" and the label "101 To &amp; 200". The &gt;= 0 test
    ''' holds for every pgnum of 1 or more, so the grid is reloaded even on page 1.
    ''' </summary>
    Private Sub cmdprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdprevious.Click
        Try
            If pgnum > 1 Then
                pgnum = pgnum - 1
                lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & (pgnum * LimitCount)
            End If
            If SrchDate Then
                query = "Select * from " + Switch + " where DATE_FORMAT(CreateddtTime, '%Y-%m-%d')  between '" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "'" & SrchFilter & " order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            ElseIf AllClick Then
                query = "Select * from " + Switch + " order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            Else
                query = "Select * from " + Switch + " where DATE_FORMAT(CreateddtTime, '%Y-%m-%d')= '" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            End If
            If (pgnum - 1) * LimitCount >= 0 Then
                ReadFolder()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves forward only while pgnum &lt; totpg. On reaching the last page the label ends at
    ''' totrow; for example, totrow 250 on page 3 shows "201 To &amp; 250". The query is rebuilt
    ''' even when the page does not change, and ReadFolder runs only when the offset is above 0,
    ''' that is from page 2 on.
    ''' </summary>
    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click
        If pgnum < totpg Then
            pgnum = pgnum + 1
            If pgnum = totpg Then
                If pgnum = totpg Then
                    lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & totrow
                Else
                    lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & (pgnum * LimitCount)
                End If
            ElseIf pgnum < totpg Then
                If pgnum = totpg Then
                    lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & count
                Else
                    lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & (pgnum * LimitCount)
                End If
            End If
        End If
        If SrchDate Then
            query = "Select * from " + Switch + " where DATE_FORMAT(CreateddtTime, '%Y-%m-%d')  between '" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "'" & SrchFilter & " order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
        ElseIf AllClick Then
            query = "Select * from " + Switch + " order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
        Else
            query = "Select * from " + Switch + " where DATE_FORMAT(CreateddtTime, '%Y-%m-%d')= '" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
        End If
        If (pgnum - 1) * LimitCount > 0 Then
            ReadFolder()
        End If
    End Sub

    ''' <summary>
    ''' Jumps to page totpg, whose offset is (totpg - 1) * LimitCount; for example, totpg 3 gives
    ''' "limit 200,100". ReadFolder runs only when that offset is above 0, so with one page, or with
    ''' totrow 0 (totpg 0 and a negative offset), the grid is not reloaded.
    ''' </summary>
    Private Sub cmdlast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdlast.Click

        Try
            pgnum = totpg
            If count >= LimitCount Then
                lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & totrow
            Else
                lblrec.Text = "1 To & " & count
            End If
            If SrchDate Then
                query = "Select * from " + Switch + " where DATE_FORMAT(CreateddtTime, '%Y-%m-%d')  between '" & Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") & "'" & SrchFilter & " order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            ElseIf AllClick Then
                query = "select * from " + Switch + " order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            Else
                query = "select * from " + Switch + " where DATE_FORMAT(CreateddtTime, '%Y-%m-%d')= '" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc" & " limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            End If
            If (pgnum - 1) * LimitCount > 0 Then
                ReadFolder()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles Switch between the live and archived tables and disables delete while the archive is
    ''' shown. The grid is not requeried here; the new table takes effect when the next action
    ''' rebuilds query or runs an update.
    ''' </summary>
    Private Sub btnSwitch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSwitch.Click
        If SwitchFlag = False Then
            btnSwitch.Text = "Switch to Live"
            btnSwitch.ForeColor = Color.Black
            Switch = "archived_received"
            SwitchFlag = True
            deletetool.Enabled = False
        Else
            deletetool.Enabled = True
            SwitchFlag = False
            btnSwitch.ForeColor = Color.Maroon
            btnSwitch.Text = "Switch to Archived"
            Switch = "received"
        End If

    End Sub
End Class
