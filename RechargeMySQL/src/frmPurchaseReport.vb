' Shows rows of the Received table in a checkbox list view, filtered through a search panel by a
' date range and by a mobile number with a message keyword. It can also export the rows to a
' text/CSV file or an Excel workbook, and delete the checked rows. The shared query field links
' these steps: the search and "all" handlers build it, then ReadFolder, WriteText and WriteExcel
' each run it again. Exports therefore write the rows of the last listing. DeleteRecords reads
' back the sub-item positions that ReadFolder lays out.
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Public Class frmPurchaseReport

    Dim str, filename, pname, query, expquery, mobile, ext As String
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim first, flag As Boolean
    ''' <summary>
    ''' a holds one exported row, with indexes 0 to 5, so WriteText can take rows of at most six
    ''' fields.
    ''' </summary>
    Dim files, a(5), fls(50) As String
    Dim com As MySqlCommand
    Dim dr As MySqlDataReader
    Private Sub frmPurchaseReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel1.Hide()
        query = ""
    End Sub
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch by running query on frmcon2. Any error is shown in a message
    ''' box, and the list keeps whatever rows were added before it.
    ''' </summary>
    Private Sub ReadFolder()
        Try
            first = True
            Dim count = 0
            lsvinbox.View = View.Details
            lsvinbox.Clear()
            ' The blank first column belongs to the item's own empty text and shows the checkbox.
            ' Each field then lands one sub-item later: field 0 (AutoNo) is SubItems(1), and it
            ' stays hidden because its width is 0.
            CreateColumn("", 50)
            CreateColumn("Auto No", 0)
            CreateColumn("Mobile No", 130)
            CreateColumn("Message", 250)
            CreateColumn("Created Date Time", 170)
            CreateColumn("Channel", 100)
            CreateColumn("Read", 70)
            Dim com As MySqlCommand = New MySqlCommand(query, frmcon2)
            Dim dr As MySqlDataReader = com.ExecuteReader
            While dr.Read
                li = New ListViewItem
                li.Checked = False
                For i = 0 To dr.FieldCount - 1
                    ' Empty or null fields are shown as a single space, so every row keeps the
                    ' same number of sub-items.
                    If Not (dr(i)).ToString = vbNullString Then
                        li.SubItems.Add(dr(i))
                    Else
                        li.SubItems.Add(" ")
                    End If
                Next
                lsvinbox.Items.Add(li)
                count += 1
            End While
            dr.Close()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' An empty FileName (dialog cancelled) skips the export. The extension is the text after the
    ''' last dot; a name with no dot compares the whole name and ends in "Invalid File Type".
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
                    If (str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls") Or (str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx") Then
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        WriteExcel()
                        MsgBox("Export Completed")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        WriteText()
                        MsgBox("Export Completed")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        WriteText()
                        MsgBox("Export Completed")
                    Else
                        MsgBox("Invalid File Type", , "Invalid Type")
                    End If

                Catch ex As Exception
                    MsgBox(ex.ToString & vbNewLine & ex.Message)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        ' Runs only while the panel is hidden. It clears the inputs and refills the combo with the
        ' mobile numbers from PurchaseSettings, and SelectedIndex -1 leaves none preselected.
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            cmbOperator.Text = ""
            txtKeyword.Clear()
            txtdtfrom.Focus()
            Panel1.Show()
            Dim dee As New DataTable
            da = New MySqlDataAdapter("select MobileNo from PurchaseSettings order by MobileNo", frmcon1)
            da.Fill(dee)
            cmbOperator.DataSource = dee
            cmbOperator.ValueMember = "MobileNo"
            cmbOperator.SelectedIndex = -1

        End If
    End Sub

    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' Any date box that is filled must parse as a date. Apart from that, both dates are
        ' required, while the mobile number is optional.
        If (txtdtfrom.Text <> "" And Not IsDate(txtdtfrom.Text)) Or (txtdtto.Text <> "" And Not IsDate(txtdtto.Text)) Then MsgBox("Enter a valid Date to Search.", , "Enter Details") : Exit Sub
        If txtdtfrom.Text = "" And txtdtto.Text = "" And cmbOperator.Text = "" Then
            MsgBox("Enter Details for Proper Search.", , "Enter Details")
        ElseIf (txtdtfrom.Text = "" Or txtdtto.Text = "") Then
            MsgBox("Enter Proper Date for Search.", , "Enter Details")
        Else
            ' flag records whether a condition is already in the WHERE clause, so " and " is
            ' inserted only between conditions.
            flag = False
            query = "select * from Received where"
            If txtdtfrom.Text <> "" And txtdtto.Text <> "" Then
                If flag = True Then
                    query &= " and "
                End If
                ' Comparing the Date_Format day strings makes the range inclusive of whole days. A
                ' row created late on the "to" day still matches, whatever its time.
                query &= " Date_Format(CreateddtTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "
                flag = True
            End If
            If cmbOperator.Text <> "" Then
                If flag = True Then
                    query &= " and "
                End If
                ' Both patterns are wrapped in %, so they match anywhere in the value. An empty
                ' keyword becomes '%%' and filters no messages out.
                query &= " mobileno like '%" & MySqlHelper.EscapeString(cmbOperator.Text) & "%' and message like '%" & MySqlHelper.EscapeString(txtKeyword.Text) & "%' "
                flag = True
            End If
            query &= " order by autono desc"
            ReadFolder()
            Panel1.Hide()
        End If
    End Sub
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        ' The picker text is copied as displayed and only checked later by IsDate in
        ' cmdsearch_Click.
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    Private Sub cmbOperator_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOperator.Leave
        ' Fills in the keyword stored for an exact MobileNo match. If no row matches, the keyword
        ' box keeps its current text.
        Dim com As MySqlCommand = New MySqlCommand("select Keyword from PurchaseSettings where MobileNo=@mobileno", frmcon1)
        com.Parameters.AddWithValue("@mobileno", cmbOperator.Text)
        Dim dr As MySqlDataReader = com.ExecuteReader
        If dr.Read Then
            txtKeyword.Text = dr.GetString(0)
        End If
        dr.Close()
    End Sub

    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtdtfrom.Focus()
        cmbOperator.Text = ""
        txtKeyword.Clear()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Hide()
    End Sub

    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        query = "select * from Received order by autono desc"
        ReadFolder()
    End Sub
    Private Sub deletetool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletetool.Click
        DeleteRecords()
    End Sub
    Private Sub DeleteRecords()
        Try
            Dim rep As String
            rep = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rep = vbYes Then
                ' The autono and mobile number are read from SubItems(1) and (2), which depends on
                ' the column layout built in ReadFolder. For example, a row with AutoNo 15 gives
                ' no = 15.
                For Each li In lsvinbox.CheckedItems
                    no = li.SubItems(1).Text
                    mobile = li.SubItems(2).Text
                    Dim com As MySqlCommand = New MySqlCommand("delete from Received where mobileno=@mobileno and autono=@autono", frmcon1)
                    com.Parameters.AddWithValue("@mobileno", mobile)
                    com.Parameters.AddWithValue("@autono", no)
                    com.ExecuteNonQuery()
                Next
                ' Reloads with the same query so the deleted rows disappear, then clears the
                ' select-all box.
                ReadFolder()
                chkall.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    Private Sub WriteText()
        ' The StreamWriter creates or overwrites the chosen file. Its header names five columns,
        ' matching fields 1 onward of each row.
        Dim tw As New IO.StreamWriter(filename)
        tw.WriteLine("Mobile No,Message,Created Date Time,Channel,Read")
        Dim com As MySqlCommand = New MySqlCommand((query), frmcon1)
        Dim dr As MySqlDataReader = com.ExecuteReader

        While dr.Read

            For i = 0 To dr.FieldCount - 1
                If Not (dr(i)).ToString = vbNullString Then
                    a(i) = dr(i)
                Else
                    a(i) = ""
                End If
            Next

            ' Field 0 (AutoNo) is left out, so a six-field row yields five comma-joined values,
            ' each passed through CsvField.
            str = CsvField(a(1))
            For i = 2 To dr.FieldCount - 1
                str &= "," & CsvField(a(i))
            Next
            tw.WriteLine(str)
        End While
        dr.Close()
        tw.Close()
    End Sub
    Private Sub WriteExcel()
        Dim xlapp As New Microsoft.Office.Interop.Excel.ApplicationClass
        Try
            ' The template path is built from the startup folder with "\bin\debug" removed
            ' (case-insensitive), and the extension picks the .xlsx or .xls template.
            Dim path As String = Replace(Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)
            If ext = "xlsx" Then
                path += "\Excel\DummyInbox.xlsx"
            Else
                path += "\Excel\DummyInbox.xls"
            End If
            Dim f As New IO.FileInfo(path)
            ' The template is copied over the chosen file, and then the copy is filled in.
            f.CopyTo(filename, True)
            Dim xlbook As Microsoft.Office.Interop.Excel.Workbook = xlapp.Workbooks.Open(filename)
            Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet = xlbook.ActiveSheet

            Dim com As MySqlCommand = New MySqlCommand((query), frmcon1)
            Dim dr As MySqlDataReader = com.ExecuteReader
            ' Data starts at row 2; fields 1 to 5 (after AutoNo) go to columns A to E (Chr(65) is
            ' "A"), so the first cell written is "A2".
            k = 2
            While dr.Read
                j = 65
                For i = 1 To 5
                    ' The cell name is the column letter plus the row number. For example, the
                    ' third record has k = 4 and fills A4 through E4 from fields 1 to 5, so query
                    ' must return at least six columns.
                    xlsheet.Range(Chr(j) & k).Value = dr(i)
                    j += 1
                Next
                k += 1
            End While
            dr.Close()
            ' After saving, the workbook is closed and Excel is told to quit, and the references
            ' are then cleared.
            xlbook.Save()

            xlbook.Close()
            xlapp.Quit()

            xlsheet = Nothing
            xlbook = Nothing
            xlapp = Nothing
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chkall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkall.CheckedChanged
        ' Copies the select-all state onto every item currently in the list.
        If chkall.Checked = True Then
            For Each li In lsvinbox.Items
                li.Checked = True
            Next
        Else
            For Each li In lsvinbox.Items
                li.Checked = False
            Next
        End If
    End Sub

    Private Sub lsvinbox_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvinbox.ItemChecked
    End Sub
End Class
