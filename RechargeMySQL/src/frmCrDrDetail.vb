' Shows credit and debit ledger rows from MySQL in a grid, filters them, and exports the matching
' rows to Excel, CSV or text files. Each view is driven by two SQL strings kept in fields: query
' fills the grid through ReadFolder and is capped by LimitCount, while expquery selects the
' sixteen export columns with no cap and is read by WriteText and WriteExcel. Load, both cancel
' handlers, the all button and the search button each rebuild both strings and then call
' ReadFolder, so an export follows the last view that was built. The Switch field names the table
' both strings read, and btnSwitch toggles it between the live and archived tables.
Imports MySql.Data.MySqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Runtime.InteropServices
Public Class frmCrDrDetail
    ''' <summary>
    ''' Holds the save path picked in exporttool_Click, and is later overwritten by WriteText as the
    ''' buffer for each output line.
    ''' </summary>
    Dim str As String 'FOR SAVE FILE DIALOG
    Dim filename As String 'For Filename of Save Dialog Box
    Dim pname As String 'Product Name in Excel
    ''' <summary>
    ''' query feeds the grid, expquery feeds both exports, and AmntQuery keeps the search filter
    ''' without ordering or limit.
    ''' </summary>
    Dim query, expquery, AmntQuery As String
    ''' <summary>
    ''' Table name spliced into every query; it is either CrDrDetail or archived_CrDrDetail.
    ''' </summary>
    Dim Switch As String
    Dim files() As String
    ''' <summary>
    ''' Indexes 0 to 15 give room for exactly the sixteen columns expquery selects, so adding a
    ''' column to expquery needs a larger array.
    ''' </summary>
    Dim a(15) As String
    Dim fls(50) As String
    Dim mobile, mes As String
    Dim strdttime, strdttime1 As String
    Dim ext As String
    Dim f As System.IO.FileInfo
    Dim sr As IO.StreamReader
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    ''' <summary>
    ''' SwitchFlag is True while the archived table is selected.
    ''' </summary>
    Dim first, flag, SwitchFlag As Boolean
    Private proc As Process

    Private Sub frmCrDrDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SwitchFlag = False
        Switch = "CrDrDetail"
        ' Today's rows only: DATE_FORMAT gives a zero-padded yyyy-mm-dd string, so it matches the
        ' formatted current date exactly.
        query = "select * from " & Switch & " where DATE_FORMAT(CreatedDate, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by AutoNo desc limit " & LimitCount & ""
        expquery = "select UserName,PaymentType,CreditType,Amount,CrName,DrName,CrOBal,CrCBal,DrOBal,DrCBal,Source,IpAddress,CreatedDate,Auth_key,invoice_no,invoice_url from " & Switch & " where  DATE_FORMAT(CreatedDate, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by AutoNo desc"

        ' Only attaches the dirty-state handler below; no extra column is added to dgvInbox.
        AddSelectAllCheckBox(dgvInbox)

        ReadFolder()
        Panel1.Hide()
        Panel2.Hide()
    End Sub
    Private Sub AddSelectAllCheckBox(ByVal theDataGridView As Windows.Forms.DataGridView)
        AddHandler theDataGridView.CurrentCellDirtyStateChanged, New System.EventHandler(AddressOf DataGridView_CurrentCellDirtyStateChanged)
    End Sub
    Private Sub DataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim theDataGridView As System.Windows.Forms.DataGridView = DirectCast(sender, System.Windows.Forms.DataGridView)
        If TypeOf theDataGridView.CurrentCell Is System.Windows.Forms.DataGridViewCheckBoxCell Then
            ' Commits a checkbox edit at the click itself, so its value changes at once instead of
            ' when the cell loses focus.
            theDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    Private Sub ReadFolder()
        Try
            first = True
            Dim fcount As Object = 0
            ' Rows are cleared first, so every call replaces the grid rather than appending to it.
            dgvInbox.Rows.Clear()
            Using con As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, con)
                    cmd.CommandTimeout = 14400
                    con.Open()
                    Using sdr As MySqlDataReader = cmd.ExecuteReader
                        While sdr.Read()
                            ' Fields are read by column name into grid columns 0 to 16 in a fixed
                            ' order; column 16 receives invoice_url, which dgvInbox_CellClick
                            ' opens.
                            j = dgvInbox.Rows.Add()
                            dgvInbox.Item(0, j).Value = sdr("AutoNo")
                            dgvInbox.Item(1, j).Value = sdr("UserName")
                            dgvInbox.Item(2, j).Value = sdr("PaymentType")
                            dgvInbox.Item(3, j).Value = sdr("CreditType")
                            dgvInbox.Item(4, j).Value = sdr("Amount")
                            dgvInbox.Item(5, j).Value = sdr("CrName")
                            dgvInbox.Item(6, j).Value = sdr("DrName")
                            dgvInbox.Item(7, j).Value = sdr("CrOBal")
                            dgvInbox.Item(8, j).Value = sdr("CrCBal")
                            dgvInbox.Item(9, j).Value = sdr("DrObal")
                            dgvInbox.Item(10, j).Value = sdr("DrCBal")
                            dgvInbox.Item(11, j).Value = sdr("Source")
                            dgvInbox.Item(12, j).Value = sdr("IpAddress")
                            dgvInbox.Item(13, j).Value = sdr("CreatedDate")
                            dgvInbox.Item(14, j).Value = sdr("Auth_key")
                            dgvInbox.Item(15, j).Value = sdr("invoice_no")
                            dgvInbox.Item(16, j).Value = sdr("invoice_url")

                            fcount = fcount + 1
                        End While
                    End Using
                End Using
            End Using
            ' The count is the number of rows read, so it never exceeds LimitCount even when more
            ' rows match.
            lblRecords.Text = fcount & " Record(s)"

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try

    End Sub

    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        'export to excel format or other format
        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            ' A cancelled dialog leaves FileName empty, which the check below uses to stop without
            ' exporting.
            str = SaveFileDialog1.FileName
            ' The path is copied to filename because str is reused as a line buffer in WriteText.
            filename = str
            If str = "" Then
                Exit Sub
            Else
                Try
                    ' The extension is the text after the last dot, lowercased; "Report.XLSX"
                    ' gives "xlsx", and a name with no dot gives the whole name, which normally
                    ' ends as an invalid type.
                    If (str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx") Then
                        ' ext selects the matching template in WriteExcel so the saved file's
                        ' format agrees with its extension.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        WriteExcel()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        WriteText()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        WriteText()
                    Else
                        MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString & vbNewLine & ex.Message)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try

    End Sub
    Private Sub WriteText()
        ' Create instance of textwriter
        Using tw As New IO.StreamWriter(filename)

        ' Header names follow the column order of expquery, so both must change together.
        tw.WriteLine("UserName,PaymentType,CreditType,Amount,CreditName,DebitName,CrOpeningBal,CrClosingBal,DrOpeningBal,DrClosingBal,Source,IpAddress,CreatedDate,Auth_key,Invoice_No,Invoice_Url")
        ' Write text to textwriter

        Using con As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand(expquery, con)
                cmd.CommandTimeout = 14400
                con.Open()
                Using sdr As MySqlDataReader = cmd.ExecuteReader
                    While sdr.Read()
                        For i = 0 To sdr.FieldCount - 1
                            ' In Visual Basic a string equals Nothing when it is empty, so
                            ' database nulls, whose ToString is empty, and empty values both
                            ' become empty fields.
                            If sdr(i).ToString <> Nothing Then
                                a(i) = CsvField(CStr(sdr(i)))
                            Else
                                a(i) = ""
                            End If
                        Next
                        ' The first field starts the line so commas go only between fields, never
                        ' before the first.
                        str = a(0)
                        ' Fields are joined with commas, for both .txt and .csv. A field holding a
                        ' comma, quote or line break is wrapped in quotes.
                        For i = 1 To sdr.FieldCount - 1
                            str = str & "," & a(i)
                        Next
                        tw.WriteLine(str)
                    End While
                End Using
            End Using
        End Using
        End Using
        MsgBox("Export Completed")
    End Sub
    Private Sub WriteExcel()
        Dim MyExcel As New Excel.Application
        Try
            Dim excelname, sourcefile As String
            sourcefile = Replace(Application.StartupPath, "\bin\debug", "", 1, -1, vbTextCompare)
            ' A template is copied over the chosen path and then filled, so the file keeps the
            ' template's format and sheet layout.
            If ext = "xlsx" Then
                excelname = AppPath & "\Excel\DummyCrDrDetail.xlsx"
            Else
                excelname = AppPath & "\Excel\DummyCrDrDetail.xls"
            End If

            Dim f As New FileInfo(excelname)
            ' The second argument lets an existing file at the chosen path be overwritten.
            f.CopyTo(filename, True)
            Dim BkWrkBk As Excel.Workbook = MyExcel.Workbooks.Open(filename)
            Dim Wrksht As Excel.Worksheet = BkWrkBk.ActiveSheet()
            If expquery <> "" Then

                ' Data starts on row 2, leaving row 1 as it is in the copied template.
                k = 2
                ' Export to Excel Sheet
                Using con As New MySqlConnection(ConStr)
                    Using cmd As New MySqlCommand(expquery, con)
                        cmd.CommandTimeout = 14400
                        con.Open()
                        Using sdr As MySqlDataReader = cmd.ExecuteReader
                            While sdr.Read()
                                ' Column letters come from character codes: 65 is "A", so field 0
                                ' goes to column A and field 15 to column P; past 26 fields the
                                ' letters would leave the A to Z range.
                                j = 65
                                For i = 0 To sdr.FieldCount - 1
                                    Wrksht.Range(Chr(j) & k).Value = sdr(i)
                                    j = j + 1
                                Next i
                                k = k + 1
                            End While
                        End Using
                    End Using
                End Using
                ' Saves, closes and quits, then drops the COM references and forces a collection
                ' so the Excel process can exit after the export.
                BkWrkBk.Save()
                BkWrkBk.Close()
                MyExcel.Quit()
                Wrksht = Nothing
                BkWrkBk = Nothing
                MyExcel = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()

                MsgBox("Export Completed")
            Else
                ' With no export query the workbook is closed without saving.
                BkWrkBk.Close(False)
                MyExcel.Quit()
                MsgBox("No Data To Export")
            End If
        Catch ex As Exception
            If MyExcel IsNot Nothing Then
                ' Alerts are turned off so closing unsaved workbooks after an error does not
                ' prompt the user.
                MyExcel.DisplayAlerts = False
                MyExcel.Workbooks.Close()
                MyExcel.Quit()
                MyExcel = Nothing
            End If
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        ' The filter boxes are reset only when the panel is being opened; a click while it is
        ' shown does nothing.
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            txtmobile.Clear()
            txtuname.Clear()
            txtdtfrom.Focus()
            cmbcredittype.Text = ""
            cmbpaymenttype.Text = ""
            txtdebitfrom.Text = ""

            Panel1.Show()
        End If
    End Sub
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        ' Restores the start-up view of today's rows in the currently selected table.
        query = "select * from " & Switch & " where DATE_FORMAT(CreatedDate, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by AutoNo desc limit " & LimitCount & ""
        expquery = "select UserName,PaymentType,CreditType,Amount,CrName,DrName,CrOBal,CrCBal,DrOBal,DrCBal,Source,IpAddress,CreatedDate,Auth_key,invoice_no,invoice_url from " & Switch & " where  DATE_FORMAT(CreatedDate, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by AutoNo desc"
        ReadFolder()
        Panel1.Hide()
    End Sub
    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        ' Drops the date filter; the grid still shows at most LimitCount rows, while the export
        ' takes every row.
        query = "select * from " & Switch & " order by AutoNo desc limit " & LimitCount & ""
        expquery = "select UserName,PaymentType,CreditType,Amount,CrName,DrName,CrOBal,CrCBal,DrOBal,DrCBal,Source,IpAddress,CreatedDate,Auth_key,invoice_no,invoice_url from " & Switch & " order by AutoNo desc"
        ReadFolder()
    End Sub
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' The date range is added only when both boxes are filled. Both boxes must hold a date
        ' before the search runs.
        If txtdtfrom.Text = "" Or txtdtto.Text = "" Then
            MsgBox("Enter Date to Search.", MsgBoxStyle.OkOnly, "Enter Details")
            Exit Sub
        End If
        Dim dtcheck As DateTime
        ' Both boxes must parse as dates, because Convert.ToDateTime below would throw on anything
        ' else.
        If Not DateTime.TryParse(txtdtfrom.Text, dtcheck) OrElse Not DateTime.TryParse(txtdtto.Text, dtcheck) Then
            MsgBox("Enter Date to Search.", MsgBoxStyle.OkOnly, "Enter Details")
            Exit Sub
        End If
        flag = False
        ' Both strings end in "where" here; the date check above guarantees at least one condition
        ' follows.
        query = "select * from " & Switch & " where"
        expquery = "select UserName,PaymentType,CreditType,Amount,CrName,DrName,CrOBal,CrCBal,DrOBal,DrCBal,Source,IpAddress,CreatedDate,Auth_key,invoice_no,invoice_url from " & Switch & " where"
        If txtdtfrom.Text <> "" And txtdtto.Text <> "" Then
            ' flag records whether a condition was already added, so " and " is placed only
            ' between conditions.
            If flag = True Then
                query &= " and "
                expquery &= " and "
            End If
            ' BETWEEN is inclusive, so rows on both the from and to dates are returned.
            expquery = expquery & " DATE_FORMAT(CreatedDate, '%Y-%m-%d')  between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "
            query = query & " DATE_FORMAT(CreatedDate, '%Y-%m-%d')  between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "
            flag = True
        End If
        If txtuname.Text <> "" Then
            If flag = True Then
                query &= " and "
                expquery &= " and "
            End If
            ' Both sides are lowercased, so the substring match on the user name ignores case.
            query = query & " lcase(UserName) like '%" & MySqlHelper.EscapeString(LCase(txtuname.Text)) & "%' "
            expquery = expquery & " lcase(UserName) like '%" & MySqlHelper.EscapeString(LCase(txtuname.Text)) & "%' "
            flag = True
        End If
        If cmbpaymenttype.Text <> "" Then
            If flag = True Then
                query &= " and "
                expquery &= " and "
            End If
            query = query & "PaymentType='" & MySqlHelper.EscapeString(cmbpaymenttype.Text) & "' "
            expquery = expquery & "PaymentType='" & MySqlHelper.EscapeString(cmbpaymenttype.Text) & "' "
            flag = True
        End If
        If cmbcredittype.Text <> "" Then
            If flag = True Then
                query &= " and "
                expquery &= " and "
            End If
            query = query & "CreditType='" & MySqlHelper.EscapeString(cmbcredittype.Text) & "' "
            expquery = expquery & "CreditType='" & MySqlHelper.EscapeString(cmbcredittype.Text) & "' "
            flag = True
        End If
        ' As the last condition it has nothing after it, so flag is not set here.
        If txtdebitfrom.Text <> "" Then
            If flag = True Then
                query &= " and "
                expquery &= " and "
            End If
            query = query & " lcase(DrName) like '%" & MySqlHelper.EscapeString(LCase(txtdebitfrom.Text)) & "%' "
            expquery = expquery & " lcase(DrName) like '%" & MySqlHelper.EscapeString(LCase(txtdebitfrom.Text)) & "%' "
        End If
        AmntQuery = query
        ' The grid query is capped by LimitCount, while the export query below stays uncapped.
        query = query & " order by AutoNo desc limit " & LimitCount & ""
        expquery = expquery & " order by AutoNo desc"

        ReadFolder()
        Panel1.Hide()
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        query = "select * from " & Switch & " where DATE_FORMAT(CreatedDate, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by AutoNo desc limit " & LimitCount & ""
        expquery = "select UserName,PaymentType,CreditType,Amount,CrName,DrName,CrOBal,CrCBal,DrOBal,DrCBal,Source,IpAddress,CreatedDate,Auth_key,invoice_no,invoice_url from " & Switch & " where  DATE_FORMAT(CreatedDate, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by AutoNo desc"
        ReadFolder()
        Panel1.Hide()
    End Sub
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        ' Clears the filter boxes without hiding the panel or reloading the grid.
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtmobile.Clear()
        txtuname.Clear()
        txtdtfrom.Focus()
        cmbcredittype.Text = ""
        cmbpaymenttype.Text = ""
        txtdebitfrom.Text = ""
    End Sub
    Private Sub dtpfrom_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        ' The date text box, not the picker, is what cmdsearch_Click parses, so a picked date is
        ' copied into it.
        txtdtfrom.Text = dtpfrom.Text
    End Sub
    Private Sub dtpto_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub
    Private Sub txtmobile_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmobile.Leave
        ' Fills both the user name and the user id from the first user whose mobile number
        ' matches; with no match both boxes keep their text.
        Dim cmd As New MySqlCommand("select UName,Uid from Userinfo where MobileNo=@MobileNo", frmcon)
        cmd.Parameters.AddWithValue("@MobileNo", txtmobile.Text)
        Dim rs As MySqlDataReader
        rs = cmd.ExecuteReader
        If rs.Read Then
            txtuname.Text = rs.GetString(0).ToString
            txtUserID.Text = rs.GetString(1).ToString
        End If
        rs.Close()

    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
    Private Sub txtuname_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtuname.Leave
        Using con As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand("select Uid from Userinfo where Uname=@Uname", con)
                cmd.Parameters.AddWithValue("@Uname", txtuname.Text)
                con.Open()
                ' ExecuteScalar returns Nothing when no user matches, which Convert.ToString turns
                ' into an empty string, clearing the id box.
                txtUserID.Text = Convert.ToString(cmd.ExecuteScalar)
            End Using
        End Using

    End Sub
    Private Sub txtUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.Leave
        Using con As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand("select UName from Userinfo where Uid=@Uid", con)
                cmd.Parameters.AddWithValue("@Uid", txtUserID.Text)
                con.Open()
                ' Same lookup in reverse; an unknown id clears the user name box.
                txtuname.Text = Convert.ToString(cmd.ExecuteScalar)
            End Using
        End Using
    End Sub
    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        ' Only the table name and button caption change; the grid and both query strings keep the
        ' old table until a view is rebuilt by cancel, all or search.
        If SwitchFlag = False Then
            btnSwitch.Text = "Switch to Live"
            btnSwitch.ForeColor = Color.Black
            Switch = "archived_CrDrDetail"
            SwitchFlag = True
        Else
            SwitchFlag = False
            btnSwitch.ForeColor = Color.Maroon
            btnSwitch.Text = "Switch to Archived"
            Switch = "CrDrDetail"
        End If

    End Sub
    Private Sub dgvInbox_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInbox.CellClick
        ' Column 16 holds invoice_url, which is handed to the shell to open; any failure,
        ' including a header click with row index -1, is ignored.
        If e.ColumnIndex = 16 Then
            Try
                Dim link As String
                link = dgvInbox(e.ColumnIndex, e.RowIndex).Value.ToString
                System.Diagnostics.Process.Start(link)
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
