Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Imports System.IO
''' <summary>
''' Lists rows of the userinfo table in lsvinbox, rebuilds that list from a filter panel, exports
''' the same filter to a text, CSV or Excel file, and resets user pins. A reset stores a new pin in
''' the database and sends it out through an HTTP request.
''' </summary>
Public Class frmUserSearch

    ''' <summary>
    ''' query drives the on-screen list and always ends in "limit 1000". expquery holds the same
    ''' filter with no limit and drives both export writers. Every handler that changes one also
    ''' rewrites the other, except alltool_Click.
    ''' </summary>
    Dim str, filename, pname, query, expquery As String
    ''' <summary>
    ''' a starts with 14 slots (0 to 13). WriteText enlarges it when a row has more fields than
    ''' that.
    ''' </summary>
    Dim files(), a(13), fls(50), mobile, mes, strdttime, strdttime1 As String
    Dim ext As String
    Dim f As FileInfo
    Dim sr As StreamReader
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    ''' <summary>
    ''' flag is True once cmdsearch_Click has appended a condition, so each later condition is
    ''' prefixed with " and ".
    ''' </summary>
    Dim first, flag As Boolean
    Dim proc As Process
    ''' <summary>
    ''' Sets both queries to the unfiltered list before the first ReadFolder call. The filter panel
    ''' stays hidden until the search tool opens it.
    ''' </summary>
    Private Sub frmUserSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        query = "select * from userinfo order by uname limit 1000"
        expquery = "select * from UserInfo order by UName "
        ReadFolder()
        Panel1.Hide()

    End Sub
    ''' <summary>
    ''' Columns appear in the order of the calls, so each call must line up with the position of the
    ''' field whose value fills that column.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds lsvinbox from whatever query holds at the moment of the call. Clear removes the
    ''' columns as well as the items, so every header is recreated each time. The leading blank
    ''' 20-pixel column shows the item's own empty text and its checkbox, and the row's subitems
    ''' start after it. For a row with 24 fields, the row gets 23 subitems, because field 4 is
    ''' skipped.
    ''' </summary>
    Private Sub ReadFolder()
        Try
            Dim count As Object
            first = True
            count = 0
            lsvinbox.View = View.Details
            lsvinbox.Clear()
            CreateColumn("", 20)
            CreateColumn("UserName", 90)
            CreateColumn("Password", 90)
            CreateColumn("MobileNo", 90)
            CreateColumn("AlternateMobileNo", 90)
            CreateColumn("City", 130)
            CreateColumn("Email", 130)
            CreateColumn("Limit", 50)
            CreateColumn("FailAttempt", 70)
            CreateColumn("TypeName", 100)
            CreateColumn("Parent", 100)
            CreateColumn("CreatedDate", 130)
            CreateColumn("Balance", 60)
            CreateColumn("BalanceCap", 60)
            CreateColumn("IsActive", 50)
            CreateColumn("DoAccounting", 50)
            CreateColumn("AllowedService", 100)
            CreateColumn("Sms", 50)
            CreateColumn("GprsApp", 50)
            CreateColumn("GprsWeb", 50)
            CreateColumn("Json", 50)
            CreateColumn("Api", 50)
            CreateColumn("Gtalk", 50)
            ' Reads through frmcon1, and the reader is closed at the end of the method. The other
            ' handlers that use frmcon1 open their own readers on it.
            Dim cm As New MySqlCommand(query, frmcon1)
            Dim odr As MySqlDataReader = cm.ExecuteReader()
            While odr.Read()
                li = New ListViewItem
                li.Checked = False
                For i = 0 To odr.FieldCount - 1
                    ' Field index 4 never reaches the grid. WriteText's header labels that
                    ' position PIN, and the grid header list has no column for it.
                    If i <> 4 Then
                        With odr
                            ' A database null gives an empty string from ToString. In VB an empty
                            ' string compares equal to Nothing, so nulls and empty values both
                            ' show as a single space.
                            If .Item(i).ToString() <> Nothing Then
                                li.SubItems.Add(.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                        End With
                    End If
                Next
                lsvinbox.Items.Add(li)
                count += 1
            End While
            odr.Close()
        Catch exp As Exception
            ' Shows the message and stack trace. Rows added before the failure stay in the list.
            MsgBox(exp.Message + vbNewLine + exp.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Drops the 1000-row cap for the list. expquery is not changed here, so an export afterwards
    ''' still uses the last search or default query.
    ''' </summary>
    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        query = "select * from UserInfo order by uname"
        ReadFolder()
    End Sub


    ''' <summary>
    ''' Clears every filter input and sets both date pickers to now, but only when the panel is
    ''' hidden. Clicking again while the panel is open changes nothing.
    ''' </summary>
    Private Sub serachtool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles serachtool.Click
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            txtmobile.Clear()
            txtuname.Clear()
            txtdtfrom.Focus()
            cmbTypeName.Text = ""
            cmbParent.Text = ""
            chkIsActive.Checked = False
            Panel1.Show()
        End If
    End Sub

    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' A date box is validated only when it is non-empty, so blank date boxes pass. Any failure
        ' shows a message and exits before either query is touched.
        If (txtdtfrom.Text <> "" And Not IsDate(txtdtfrom.Text)) Or (txtdtto.Text <> "" And Not IsDate(txtdtto.Text)) Then MsgBox("Enter a valid Date to Search.", , "Enter Details") : Exit Sub
        flag = False
        ' Each filter below appends the same condition to both strings. The two strings then
        ' differ only in their endings.
        query = "select * from userinfo where "
        expquery = "select * from UserInfo where  "
        ' The date range applies only when both boxes are filled; a single date is ignored.
        ' DATE_FORMAT drops the time part, and BETWEEN includes both ends. Searching from one day
        ' to the same day therefore matches every user created at any time on that day.
        If txtdtfrom.Text <> "" And txtdtto.Text <> "" Then
            If flag = True Then
                query = query + " and "
                expquery = expquery + " and "
            End If
            expquery = expquery + " DATE_FORMAT(CreatedDate, '%Y-%m-%d') " & " between '" & (Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd")) & "' and  '" & (Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd")) & "'"
            query = query + " DATE_FORMAT(CreatedDate, '%Y-%m-%d') " & " between '" & (Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd")) & "' and  '" & (Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd")) & "'"
            flag = True
        End If
        If txtuname.Text <> "" Then
            If flag = True Then
                query = query + " and "
                expquery = expquery + " and "
            End If
            ' Case-insensitive substring match. Typing "Ram" becomes lcase(UName) like '%ram%' and
            ' also matches "Abram".
            query = query + " lcase(UName) like '%" + MySqlHelper.EscapeString(LCase(txtuname.Text)) + "%' "
            expquery = expquery + " lcase(UName) like '%" + MySqlHelper.EscapeString(LCase(txtuname.Text)) + "%' "
            flag = True
        End If
        If cmbTypeName.Text <> "" Then
            If flag = True Then
                query = query + " and "
                expquery = expquery + " and "
            End If
            ' Exact matches only. An empty combo adds nothing, so all types or parents are
            ' allowed.
            query = query + "TypeName='" + MySqlHelper.EscapeString(cmbTypeName.Text) + "' "
            expquery = expquery + "TypeName='" + MySqlHelper.EscapeString(cmbTypeName.Text) + "' "
            flag = True
        End If
        If cmbParent.Text <> "" Then
            If flag = True Then
                query = query + " and "
                expquery = expquery + " and "
            End If
            query = query + "Parent='" + MySqlHelper.EscapeString(cmbParent.Text) + "' "
            expquery = expquery + "Parent='" + MySqlHelper.EscapeString(cmbParent.Text) + "' "
            flag = True
        End If
        ' An unchecked box adds no condition, so active and inactive users both match. It never
        ' filters for inactive users only.
        If chkIsActive.Checked = True Then
            If flag = True Then
                query = query + " and "
                expquery = expquery + " and "
            End If
            query = query + " IsActive=True "
            expquery = expquery + " IsActive=True "
            flag = True
        End If
        ' With no filter at all, every user is listed.
        If flag = False Then
            ' Completes the bare "where " so the SQL stays valid when no filter was chosen.
            query = query + " 1=1 "
            expquery = expquery + " 1=1 "
        End If
        ' Only the on-screen list is capped at 1000 rows. The export query keeps every match.
        query = query + " order by uname limit 1000"
        expquery = expquery + " order by uname"
        ReadFolder()
        Panel1.Hide()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the inputs only. The current queries and the list stay as they are until Search or
    ''' Cancel runs.
    ''' </summary>
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtmobile.Clear()
        txtuname.Clear()
        txtdtfrom.Focus()
        cmbTypeName.Text = ""
        cmbParent.Text = ""
        chkIsActive.Checked = False
    End Sub

    ''' <summary>
    ''' Restores both default queries and reloads, which discards any filter the list was showing.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        query = "select * from userinfo order by uname limit 1000"
        expquery = "select * from UserInfo order by uname  "
        ReadFolder()
        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Looks up a user by exact mobile number and fills in the name and ID boxes from the first row
    ''' found. With no match, both boxes keep their text. The search query never reads txtmobile, so
    ''' a mobile number filters the list only through the user name it fills in here.
    ''' </summary>
    Private Sub txtmobile_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmobile.Leave
        Dim cm1 As New MySqlCommand("select UName,Uid from Userinfo where MobileNo=@mobile", frmcon1)
        cm1.Parameters.AddWithValue("@mobile", txtmobile.Text)
        Dim odr1 As MySqlDataReader = cm1.ExecuteReader()
        If odr1.Read() Then
            txtuname.Text = odr1.GetString(0).ToString()
            txtUserID.Text = odr1.GetString(1).ToString()
        End If
        odr1.Close()
    End Sub

    ''' <summary>
    ''' Copies the picker's display text into the text box, which cmdsearch_Click later checks with
    ''' IsDate.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp, dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp, dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    ''' <summary>
    ''' Fills cmbParent with the users who can be a parent of the chosen type. Admin and Distributor
    ''' both list Admins, Dealer lists Distributors, and User lists Dealers. Any other text leaves
    ''' the list empty, because the old items are always cleared first.
    ''' </summary>
    Private Sub cmbTypeName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeName.SelectedIndexChanged
        Dim parentlist As New List(Of String)
        cmbParent.Items.Clear()
        If cmbTypeName.Text = "Admin" Then
            Dim cm As New MySqlCommand("Select UName from userinfo where TypeName='Admin'", frmcon1)
            Dim odr As MySqlDataReader = cm.ExecuteReader()
            While odr.Read()
                parentlist.Add(odr.Item("UName").ToString())
            End While
            odr.Close()
        ElseIf cmbTypeName.Text = "Distributor" Then
            Dim cm As New MySqlCommand("Select UName from userinfo where TypeName='Admin'", frmcon1)
            Dim odr As MySqlDataReader = cm.ExecuteReader()
            While odr.Read()
                parentlist.Add(odr.Item("UName").ToString())
            End While
            odr.Close()
        ElseIf cmbTypeName.Text = "Dealer" Then
            Dim cm As New MySqlCommand("Select UName from userinfo where TypeName='Distributor'", frmcon1)
            Dim odr As MySqlDataReader = cm.ExecuteReader()
            While odr.Read()
                parentlist.Add(odr.Item("UName").ToString())
            End While
            odr.Close()
        ElseIf cmbTypeName.Text = "User" Then
            Dim cm As New MySqlCommand("Select UName from userinfo where TypeName='Dealer'", frmcon1)
            Dim odr As MySqlDataReader = cm.ExecuteReader()
            While odr.Read()
                parentlist.Add(odr.Item("UName").ToString())
            End While
            odr.Close()
        End If
        cmbParent.Items.AddRange(parentlist.ToArray())
    End Sub

    ''' <summary>
    ''' Picks the writer from the extension after the last dot. xls and xlsx go to WriteExcel, with
    ''' ext recorded so it can choose the template. txt and csv both produce the same
    ''' comma-separated text. Cancelling leaves FileName empty, so nothing happens.
    ''' </summary>
    Private Sub exporttool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str
            If str <> "" Then
                Try
                    ' With no dot in the name, LastIndexOf gives -1 and Substring(0) compares the
                    ' whole name. That falls through to "Invalid File Type".
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower() = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower() = "xlsx" Then
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower()
                        WriteExcel()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower() = "txt" Then
                        WriteText()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower() = "csv" Then
                        WriteText()
                    Else
                        MsgBox("Invalid File Type", , "Invalid Type")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString() + vbNewLine + ex.Message)
                End Try
            End If
        Catch exc As Exception
            MsgBox(exc.Message + vbNewLine + exc.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a fixed 23-name header, then one line per row of expquery. Each value passes through
    ''' CsvField and is joined by commas. Unlike the grid, the export includes every field, index 4
    ''' included.
    ''' </summary>
    Private Sub WriteText()
        Using fs As New StreamWriter(filename)
            fs.WriteLine("UserName,Password,MobileNo,AlternateMobileno,PIN,City,Email,Limit,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk")
            Dim cm1 As New MySqlCommand(expquery, frmcon1)
            Using odr1 As MySqlDataReader = cm1.ExecuteReader()
                ' ReDim without Preserve is enough here, because every slot up to FieldCount - 1
                ' is refilled for every row before it is read.
                If odr1.FieldCount > a.Length Then ReDim a(odr1.FieldCount - 1)
                While odr1.Read()
                    For i = 0 To odr1.FieldCount - 1
                        With odr1
                            ' Uses the same rule as the grid: null and empty values both become
                            ' "".
                            If .Item(i).ToString() <> Nothing Then
                                a(i) = CStr(.Item(i))
                            Else
                                a(i) = ""
                            End If
                        End With
                    Next
                    str = CsvField(a(0))
                    For i = 1 To odr1.FieldCount - 1
                        str = str & "," & CsvField(a(i))
                    Next
                    fs.WriteLine(str)
                End While
            End Using
        End Using
        MsgBox("Export Completed")
    End Sub
    ''' <summary>
    ''' Copies a template workbook over the chosen file and opens it through Excel interop. It
    ''' writes the first 14 fields of each row of expquery, then saves and quits Excel.
    ''' </summary>
    Private Sub WriteExcel()
        Dim xlApp As New Excel.Application
        Try
            Dim path As String = Replace(Application.StartupPath(), "\bin\debug", "", 1, -1, CompareMethod.Text)
            If ext = "xlsx" Then
                path = AppPath & "\Excel\DummyUserDetail.xlsx"
            Else
                path = AppPath & "\Excel\DummyUserDetail.xls"
            End If
            Dim x As New FileInfo(path)
            ' Overwrite is True, so an existing file at the chosen path is replaced by the
            ' template.
            x.CopyTo(filename, True)
            Dim wb As Excel.Workbook = xlApp.Workbooks.Open(filename)
            Dim ws As Excel.Worksheet = wb.ActiveSheet
            If expquery <> "" Then
                Dim cm1 As New MySqlCommand(expquery, frmcon1)
                Using odr1 As MySqlDataReader = cm1.ExecuteReader()
                    ' Row 1 of the template is left as it is. Data starts at row 2, so the third
                    ' exported record lands in row 4.
                    k = 2
                    While odr1.Read()
                        ' j starts at the character code of "A". Fields 0 to 13 fill columns A
                        ' through N, and any later fields are not exported to Excel.
                        j = 65
                        For i = 0 To 13
                            ws.Range(Chr(j) & k).Value = odr1(i)
                            j += 1
                        Next
                        k = k + 1
                    End While
                End Using
                wb.Save()
                wb.Close()
                xlApp.Quit()
                ' Drops the interop references and forces a collection so the COM objects behind
                ' them are released after Quit.
                ws = Nothing
                wb = Nothing
                xlApp = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
                MsgBox("Export Completed")
            Else
                wb.Close(False)
                xlApp.Quit()
                MsgBox("No Data To Export")
            End If
        Catch exp As Exception
            MsgBox(exp.Message & vbNewLine & exp.StackTrace, , "Error")
            ' Turning alerts off before Quit keeps Excel from prompting about the unsaved
            ' workbook.
            If xlApp IsNot Nothing Then
                xlApp.DisplayAlerts = False
                xlApp.Quit()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' When exactly one row is checked, that row's user name (subitem 1) goes into sqlWelmevia.
    ''' With zero or several rows checked, sqlWelmevia keeps its previous value.
    ''' </summary>
    Private Sub lsvinbox_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvinbox.ItemChecked
        Dim str As String
        If (lsvinbox.CheckedItems.Count = 1) Then
            sqlWelmevia = lsvinbox.CheckedItems.Item(0).SubItems(1).Text
            str = sqlWelmevia
        Else
            str = ""
        End If
    End Sub

    ''' <summary>
    ''' Each item whose state changes raises ItemChecked. After checking all rows, the count is not
    ''' 1, so sqlWelmevia is not changed; the exception is a list with exactly one row, where that
    ''' row's name is stored.
    ''' </summary>
    Private Sub chkall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkall.CheckedChanged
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

    ''' <summary>
    ''' Unchecks every row before opening a new frmCreditDetail in ObjCredit. debittool, btndaily
    ''' and statemttool follow the same pattern for their own forms.
    ''' </summary>
    Private Sub credittool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles credittool.Click
        For Each li In lsvinbox.Items
            li.Checked = False
        Next
        ObjCredit = New frmCreditDetail
        ObjCredit.Show()
    End Sub

    Private Sub debittool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debittool.Click
        For Each li In lsvinbox.Items
            li.Checked = False
        Next
        ObjDebit = New frmDebitDetail
        ObjDebit.Show()
    End Sub

    Private Sub btndaily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndaily.Click
        For Each li In lsvinbox.Items
            li.Checked = False
        Next
        ObjDailyStatement = New frmDailyStatement
        ObjDailyStatement.Show()
    End Sub

    Private Sub statemttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statemttool.Click
        For Each li In lsvinbox.Items
            li.Checked = False
        Next
        ObjStatement = New frmStatement
        ObjStatement.Show()
    End Sub

    ''' <summary>
    ''' On an exact name match, fills the ID box. With no match, the ID box keeps its old value.
    ''' </summary>
    Private Sub txtuname_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtuname.Leave
        Dim cm As New MySqlCommand("select Uid from Userinfo where Uname=@uname", frmcon1)
        cm.Parameters.AddWithValue("@uname", txtuname.Text)
        Dim odr As MySqlDataReader = cm.ExecuteReader()
        If odr.Read() Then
            txtUserID.Text = odr.GetString(0).ToString()
        End If
        odr.Close()
    End Sub

    ''' <summary>
    ''' The reverse of txtuname_Leave: looks up the name from an exact Uid.
    ''' </summary>
    Private Sub txtUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.Leave
        Dim cm As New MySqlCommand("select UName from Userinfo where Uid=@uid", frmcon1)
        cm.Parameters.AddWithValue("@uid", txtUserID.Text)
        Dim odr As MySqlDataReader = cm.ExecuteReader()
        If odr.Read() Then
            txtuname.Text = odr.GetString(0).ToString()
        End If
        odr.Close()
    End Sub

    ''' <summary>
    ''' Handles each checked row in list order. Processing is always keyed on CheckedItems.Item(0),
    ''' not on li. This works only because each handled row is unchecked at the end, which makes the
    ''' current row the first checked one. Moving that uncheck earlier, or skipping it, would change
    ''' which row gets reset.
    ''' </summary>
    Private Sub resettool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resettool.Click
        Dim c, mobile, m, ch As String
        Dim cm As MySqlCommand
        Try
            c = ""
            For Each li In lsvinbox.Items
                If li.Checked = True Then
                    c = lsvinbox.CheckedItems.Item(0).SubItems(1).Text
                    mobile = lsvinbox.CheckedItems.Item(0).SubItems(3).Text
                    Dim chars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
                    ' Static keeps one generator for all calls to this handler.
                    Static generator As New System.Security.Cryptography.RNGCryptoServiceProvider()
                    ' maxValue is exclusive, so the pin is 10 or 11 characters. Each character is
                    ' drawn uniformly from the 62 letters and digits.
                    Dim max As Integer = NextSecure(generator, 10, 12)
                    Dim pinBuilder = New Text.StringBuilder()
                    For i As Integer = 1 To max
                        Dim x As Integer = NextSecure(generator, 0, chars.Length)
                        pinBuilder.Append(chars.Substring(x, 1))
                    Next
                    Dim mystring = pinBuilder.ToString()
                    ch = mystring
                    ' The pin is stored before the message is sent. A failed send leaves the new
                    ' pin in the database, and sendMsg only logs the failure.
                    cm = New MySqlCommand("update userinfo set Pin=@pin where uname=@uname ", frmcon1)
                    cm.Parameters.AddWithValue("@pin", ch)
                    cm.Parameters.AddWithValue("@uname", c)
                    cm.ExecuteNonQuery()
                    ObjFunction.UpdateUsersDict(mobile, c)
                    ' InternetUrl4rmSettting is a template. Its "<mobileno>" and "<message>"
                    ' markers are replaced to form the request URL.
                    m = InternetUrl4rmSettting
                    m = m.Replace("<mobileno>", mobile)
                    m = m.Replace("<message>", "Your Pin has been change due to security reason and your new Pin is : " + ch + ".")
                    sendMsg(m, ch)
                    li.Checked = False
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the pin of every user in the table, not just the listed or checked rows, after a
    ''' Yes/No confirmation.
    ''' </summary>
    Private Sub resetAlltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetAlltool.Click
        Dim result As String = MessageBox.Show("Are You sure want to reset All User Pin?", "Reset Pin", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            Try
                Dim cm2 As New MySqlCommand("Select UName,mobileno from userinfo order by uname", frmcon1)
                Dim odr2 As MySqlDataReader = cm2.ExecuteReader()
                While odr2.Read()
                    Dim cm As MySqlCommand
                    Dim m, ch As String
                    Dim n As String = odr2.Item("UName").ToString()
                    Dim mobile As String = odr2.Item("mobileno").ToString()
                    Dim chars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
                    Static generator As New System.Security.Cryptography.RNGCryptoServiceProvider()
                    Dim max As Integer = NextSecure(generator, 10, 12)
                    Dim pinBuilder = New Text.StringBuilder()
                    For i As Integer = 1 To max
                        Dim x As Integer = NextSecure(generator, 0, chars.Length)
                        pinBuilder.Append(chars.Substring(x, 1))
                    Next
                    Dim mystring = pinBuilder.ToString()
                    ch = mystring
                    ' The update runs on frmcon2 because odr2 is still open on frmcon1 while the
                    ' loop runs.
                    cm = New MySqlCommand("update userinfo set Pin=@pin where uname=@uname ", frmcon2)
                    cm.Parameters.AddWithValue("@pin", ch)
                    cm.Parameters.AddWithValue("@uname", n)
                    cm.ExecuteNonQuery()
                    ObjFunction.UpdateUsersDict(mobile, n)
                    m = InternetUrl4rmSettting
                    m = m.Replace("<mobileno>", mobile)
                    m = m.Replace("<message>", "Your Pin has been change due to security reason and your new Pin is : " + ch + ".")
                    sendMsg(m, ch)
                End While
                odr2.Close()
            Catch ex As Exception
                MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns a uniformly distributed integer from minValue up to, but not including, maxValue,
    ''' using rejection sampling. limit is the largest multiple of range that fits in a UInteger,
    ''' and draws at or above it are retried so every remainder is equally likely. For range 62,
    ''' MaxValue Mod 62 is 3, so limit is 4294967292 and each of the 62 remainders has 69273666
    ''' accepted values. maxValue must exceed minValue: equal values make range 0 and the Mod fails,
    ''' and a negative difference fails CUInt.
    ''' </summary>
    Private Function NextSecure(ByVal generator As System.Security.Cryptography.RandomNumberGenerator, ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        Dim range As UInteger = CUInt(maxValue - minValue)
        Dim limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod range)
        Dim bytes(3) As Byte
        Dim value As UInteger
        Do
            generator.GetBytes(bytes)
            value = BitConverter.ToUInt32(bytes, 0)
        Loop While value >= limit
        Return minValue + CInt(value Mod range)
    End Function
    ''' <summary>
    ''' Sends one GET request and logs it into HttpLog. Every occurrence of the pin in the logged
    ''' URL is replaced with "****". The response body is read and then discarded, so success means
    ''' only that no exception was thrown.
    ''' </summary>
    Private Sub sendMsg(ByVal url As String, ByVal pin As String)
        ' NotifyTimeout is treated as seconds and converted to the milliseconds that
        ' WebRequest.Timeout expects.
        Dim timeout As Integer = GlobalSettingDict.Item("NotifyTimeout").Vall * 1000
        Dim SendTime, ReceiveTime As DateTime
        Dim logUrl As String = url
        ' Masking is skipped for an empty pin, because String.Replace rejects an empty search
        ' value.
        If pin <> "" Then logUrl = url.Replace(pin, "****")
        Try
            SendTime = DateTime.Now
            ' Entries are inserted at position 0, so the newest line is at the top. On failure,
            ' the error line is inserted after the timing line and therefore appears above it.
            HttpLog = HttpLog.Insert(0, SendTime & " Sending New Pin on Reset : " & logUrl & vbNewLine)
            Dim httpReq As System.Net.WebRequest = System.Net.WebRequest.Create(url)
            httpReq.Timeout = timeout
            Using httpResp As System.Net.WebResponse = httpReq.GetResponse
            Dim senstream As IO.Stream = httpResp.GetResponseStream
            Dim sr As New IO.StreamReader(senstream)
            Dim lines As String = sr.ReadToEnd
            lines = Trim(lines)
            End Using
            ReceiveTime = DateTime.Now
            Dim dur As TimeSpan = ReceiveTime - SendTime
            HttpLog = HttpLog.Insert(0, ReceiveTime & " Time Taken: " & dur.TotalMilliseconds & vbNewLine)
        Catch ex As Exception
            ReceiveTime = DateTime.Now
            Dim dur As TimeSpan = ReceiveTime - SendTime
            Dim lines As String = ex.Message & " " & logUrl
            HttpLog = HttpLog.Insert(0, ReceiveTime & " Time Taken: " & dur.TotalMilliseconds & vbNewLine)
            HttpLog = HttpLog.Insert(0, ReceiveTime & " Error Sending New Pin on Reset : " & lines & vbNewLine)
        End Try
    End Sub
End Class
