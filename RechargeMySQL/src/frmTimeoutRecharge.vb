' Shows recharge rows with Status 'Timeout' for the services named in recharge_info_service, and
' lets an operator sort, delete, export, or mark the checked rows Success or Failed. The Load
' handler turns the service setting into a quoted SQL IN list and builds two queries: query fills
' the grid and expquery feeds the export. The toolbar handlers swap both queries, and ReadFolder
' reloads the grid from query. Delete, Success and Failed read values back from fixed sub-item
' positions that ReadFolder sets, so those indexes must change together. All commands share the
' connection frmcon, and each reader is closed before the next command runs on it.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlTypes
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Configuration.ConfigurationSettings
Public Class frmTimeoutRecharge
    Dim str, filename As String
    Dim pname, query, expquery As String
    Dim Service As String
    ''' <summary>
    ''' WriteText resizes a to the export query's field count. MultiServices holds the comma-split
    ''' service setting during Load.
    ''' </summary>
    Dim files(), a(5), fls(50), MultiServices() As String
    Dim chnl, mes, strdttime, strdttime1 As String
    Dim f As IO.FileInfo
    Dim sr As StreamReader
    ''' <summary>
    ''' i, j and k are shared loop counters for ReadFolder, WriteText and WriteExcel. no holds the
    ''' Auto No text in the row actions.
    ''' </summary>
    Dim i, j, k, l, count, no As Integer
    ''' <summary>
    ''' CreateColumn writes col, and SortRecord later reads it as the last sorted header. After
    ''' ReadFolder, col points at the final header it created, SMSTo.
    ''' </summary>
    Dim col As System.Windows.Forms.ColumnHeader
    Dim li As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' first is set True by each reload, so the first sort after it does not clear the arrow key on
    ''' the header that col still points at.
    ''' </summary>
    Dim first, flag As Boolean
    Dim operation As Object
    Dim com As MySqlCommand
    Dim dr As MySqlDataReader
    Private Sub frmTimeoutRecharge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Apostrophes are removed so that a quote in the setting cannot close the quoted IN list
        ' built below.
        recharge_info_service = recharge_info_service.Replace("'", "")

        If recharge_info_service.Contains(",") Then
            ' Example: "A(x),B(y)" is split into "A(x)" and "B(y)".
            MultiServices = recharge_info_service.Split(",")

            For Each ser As String In MultiServices
                ' Each part keeps the trimmed text before its first "(". The example builds
                ' "A,B,".
                Service = Service & Trim(ser.Substring(0, ser.IndexOf("("))) & ","
            Next
            ' The trailing comma is dropped, giving "A,B".
            Service = Service.Substring(0, Service.LastIndexOf(","))


            ' Each comma becomes "','", giving A','B. Inside the query's ('...') this reads
            ' ('A','B').
            Service = Trim(Service.Replace(",", "','"))
        Else
            ' With a single service, the text before "(" is used if there is one. Otherwise the
            ' whole setting is used.
            If recharge_info_service.Contains("(") Then
                Service = Service & Trim(recharge_info_service.Substring(0, recharge_info_service.IndexOf("(")))
            Else
                Service = recharge_info_service
            End If
        End If
        ' Compares the date part of CURTIME with today's date and keeps the newest 1000 Timeout
        ' rows by autono.
        query = "select * from rechargetable where DATE_FORMAT(CURTIME,'%Y-%m-%d') ='" & Now.Date.ToString("yyyy-MM-dd") & "' and Service In ('" & Service & "') and Status = 'Timeout' order by autono desc limit 1000"
        ' The export query has no row limit, so an export can hold more rows than the grid shows.
        expquery = "select RechargeMobileNo,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,UserName,SimOrSMS,SendSMS,SMSTo from rechargetable where DATE_FORMAT(CURTIME,'%Y-%m-%d') ='" & Now.Date.ToString("yyyy-MM-dd") & "' and Service In ('" & Service & "') and Status = 'Timeout' order by autono desc"
        ReadFolder()
    End Sub
    ''' <summary>
    ''' Adds one left-aligned header to lsvinbox. It also leaves col pointing at that header, which
    ''' SortRecord relies on.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New System.Windows.Forms.ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    Private Sub ReadFolder()
        Dim cmd As MySqlCommand
        Dim dra As MySqlDataReader
        
        Try
            first = True
            lsvinbox.View = View.Details
            ' Clear removes both items and columns, so the headers are rebuilt on every reload and
            ' any sort arrow is lost.
            lsvinbox.Clear()
            ' The blank first column belongs to the item's own text, which is never set, so it
            ' stays empty.
            CreateColumn("", 50)
            ' A width of 0 hides Auto No, but it still sits in SubItems(1), where the delete and
            ' status actions read it.
            CreateColumn("Auto No", 0)
            CreateColumn("Mobile", 100)
            CreateColumn("Service", 70)
            CreateColumn("Type", 40)
            CreateColumn("Amount", 70)
            CreateColumn("Channel", 70)
            CreateColumn("Status", 70)
            CreateColumn("ChannelBalanec", 70)
            CreateColumn("SimBalance", 70)
            CreateColumn("RequestDuration", 70)
            CreateColumn("ResponseDuration", 70)
            CreateColumn("ProcessTime", 125)
            CreateColumn("SimTransID", 100)
            CreateColumn("TransID", 70)
            CreateColumn("ClientTransID", 70)
            CreateColumn("SMSText", 70)
            CreateColumn("SMSFrom", 70)
            CreateColumn("CurTime", 125)
            CreateColumn("Username", 70)
            CreateColumn("SimOrSMS", 70)
            CreateColumn("SendSMS", 70)
            CreateColumn("SMSTo", 70)

            cmd = New MySqlCommand(query, frmcon)
            dra = cmd.ExecuteReader()

            While dra.Read


                ' Each Add fills the next column after the blank item text, so SubItems(n) lines
                ' up with header n.
                li = New System.Windows.Forms.ListViewItem
                li.Checked = False
                
                i = 0

                ' VB string comparison treats Nothing as "", and DBNull.ToString is empty. Null
                ' and empty fields therefore show as a single space.
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If

                ' Field 21 fills the Mobile column (SubItems(2)). Fields 4 to 20 then fill
                ' SubItems(3) to (19), and fields 1 to 3 go last, to SubItems(20) to (22).
                i = 21

                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 4
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 5
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 6
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 7
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 8
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 9
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 10
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 11
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 12
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 13
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 14
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 15
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 16
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 17
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 18
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 19
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 20
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 1
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 2
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 3
                If dra(i).ToString <> vbNullString Then
                    li.SubItems.Add(dra(i))
                Else
                    li.SubItems.Add(" ")
                End If
                lsvinbox.Items.Add(li)


            End While
            ' A MySqlConnection allows only one open reader, so this must close before any other
            ' command runs on frmcon.
            dra.Close()

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Clicking the header that holds the "arrow-up.gif" key sorts descending, and any other click
    ''' sorts ascending. Example: Amount, then Amount again, gives ascending, then descending.
    ''' </summary>
    Private Sub SortRecord(ByVal c As Integer)
        Dim nwcolumn As ColumnHeader = lsvinbox.Columns(c)
        Dim sortingorder As SortOrder
        If col Is Nothing Then
            sortingorder = SortOrder.Ascending
        Else
            If nwcolumn.Equals(col) Then
                If col.ImageKey = "arrow-up.gif" Then
                    sortingorder = SortOrder.Descending
                Else
                    sortingorder = SortOrder.Ascending
                End If
            Else
                sortingorder = SortOrder.Ascending

            End If
            ' Clears the arrow on the previously sorted header. It is skipped right after a
            ' reload, when col is simply the last header created.
            If Not first Then
                col.ImageKey = ""
            End If
            first = False
        End If
        col = nwcolumn
        If sortingorder = SortOrder.Ascending Then
            col.ImageKey = "arrow-up.gif"
        Else
            col.ImageKey = "arrow-down.gif"
        End If
        ' ListViewComparer receives the column index and the order, and Sort reorders the items in
        ' place.
        lsvinbox.ListViewItemSorter = New ListViewComparer(c, sortingorder)
        lsvinbox.Sort()

    End Sub
    Private Sub DeleteRecords()
        Dim res As String
        Try
            res = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Comparing res with vbYes works because DialogResult.Yes and vbYes share the value 6.
            If res = vbYes Then
                ' Rows stay in the grid until ReadFolder runs, so the loop over CheckedItems is
                ' not disturbed by the deletes.
                For Each li In lsvinbox.CheckedItems
                    no = li.SubItems(1).Text
                    chnl = li.SubItems(6).Text
                    ' A row is matched on both the Channel column (SubItems(6)) and the hidden
                    ' Auto No (SubItems(1)).
                    com = New MySqlCommand("delete from rechargetable where channel=@chnl and autono=" & no, frmcon)
                    com.Parameters.AddWithValue("@chnl", chnl)
                    com.ExecuteNonQuery()

                Next
                ' Reloads the grid from the current query. Unchecking chkall then unchecks every
                ' reloaded item.
                ReadFolder()
                chkall.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub deletetool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletetool.Click
        DeleteRecords()
    End Sub

    Private Sub lsvinbox_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvinbox.ColumnClick
        SortRecord(e.Column)
    End Sub

    ''' <summary>
    ''' Writes every row of expquery to filename as comma-separated lines. The same format is used
    ''' for .txt and .csv.
    ''' </summary>
    Private Sub WriteText()
        Dim stm As StreamWriter = New StreamWriter(filename)

        Dim com As MySqlCommand
        com = New MySqlCommand(expquery, frmcon)
        Dim dr As MySqlDataReader
        dr = com.ExecuteReader()
        ' The header names the query's own fields in their order, since the load query has one
        ' more field (UserName) than the All and Cancel queries.
        stm.WriteLine(String.Join(",", Enumerable.Range(0, dr.FieldCount).Select(AddressOf dr.GetName)))
        ReDim a(dr.FieldCount - 1)

        While dr.Read()
            For i = 0 To dr.FieldCount - 1
                ' Null fields are written as empty values, so each line keeps one value per header
                ' name.
                If dr(i).ToString <> vbNullString Then
                    a(i) = CStr(dr(i))
                Else : a(i) = ""
                End If

            Next
            str = CsvField(a(0))
            For i = 1 To dr.FieldCount - 1
                ' A value holding a comma, quote or line break is quoted, so the columns stay in place.
                str = str & "," & CsvField(a(i))
            Next
            stm.WriteLine(str)
        End While
        dr.Close()
        stm.Close()
    End Sub
    ''' <summary>
    ''' Copies a template workbook to filename and fills it with rows from expquery through Excel
    ''' automation.
    ''' </summary>
    Private Sub WriteExcel()
        Dim ex As New Excel.Application
        Dim pth As String
        Dim fiinfo As IO.FileInfo
        Try
            ' The replace is case-insensitive and happens once, for example "C:\App\bin\Debug"
            ' becomes "C:\App", giving "C:\App\Data\DummyRecharge.xlsx".
            pth = Replace(Application.StartupPath, "\bin\debug", "", 1, , CompareMethod.Text)
            pth = pth & "\Data\DummyRecharge.xlsx"

            fiinfo = New IO.FileInfo(pth)

            ' The copy overwrites an existing file at the chosen path.
            fiinfo.CopyTo(filename, True)

            Dim xl As Excel.Workbook = ex.Workbooks.Open(filename)
            Dim xlSheet As Excel.Worksheet = xl.ActiveSheet

            Dim com As New MySqlCommand(expquery, frmcon)
            Dim dr As MySqlDataReader
            dr = com.ExecuteReader()
            ' Rows start at sheet row 2, so row 1 stays as it is in the template.
            k = 2
            While dr.Read()
                ' 65 is the character code of "A", so Chr(j) walks the column letters.
                j = 65
                ' Only fields 0 to 14 are written, to columns A to O. For example, the first
                ' record fills A2 to O2, and later fields of expquery are not exported.
                For i = 0 To 14
                    xlSheet.Range(Chr(j) & k).Value = dr(i)
                    j = j + 1
                Next
                k = k + 1
            End While

            dr.Close()

            ' Saves and closes the workbook, then quits Excel, so no Excel process is left running
            ' after a successful export.
            xl.Save()

            xl.Close()

            ex.Quit()

            xlSheet = Nothing
            xl = Nothing
            ex = Nothing

        Catch ex1 As Exception

        End Try
    End Sub

    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        ' Drops the date filter and the 1000-row limit, listing every Timeout row for the
        ' services. This export query omits UserName.
        query = "select * from rechargetable where  Service In ('" & Service & "') and Status = 'Timeout' order by autono desc"
        expquery = "select RechargeMobileno,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,SimOrSMS,SendSMS,SMSTo from rechargetable where Service In ('" & Service & "') and Status = 'Timeout' order by autono desc"
        ReadFolder()
    End Sub

    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        ' Restores the view of today's rows, limited to 1000. Its export query also omits
        ' UserName.
        query = "select * from rechargetable where  Status = 'Timeout' and DATE_FORMAT(CURTIME,'%Y-%m-%d')='" & Now.Date.ToString("yyyy-MM-dd") & "' and Service In ('" & Service & "') and Status='Timeout' order by autono  desc limit 1000"
        expquery = "select RechargeMobileno,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,SimOrSMS,SendSMS,SMSTo from rechargetable where DATE_FORMAT(CURTIME,'%Y-%m-%d') ='" & Now.Date.ToString("yyyy-MM-dd") & "' and Service In ('" & Service & "') and Status = 'Timeout' order by autono desc"
        ReadFolder()
    End Sub

    ''' <summary>
    ''' Sets every grid item to the box's state. The row actions rely on this, through
    ''' chkall.Checked = False, to clear checks after a reload.
    ''' </summary>
    Private Sub chkall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkall.CheckedChanged
        If (chkall.Checked) Then
            For Each li In Me.lsvinbox.Items
                li.Checked = True
            Next
        Else
            For Each li In Me.lsvinbox.Items
                li.Checked = False
            Next
        End If
    End Sub

    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            ' FileName is reset first, so a cancelled dialog leaves "" and the export ends below.
            SaveFileDialog1.FileName = ""

            SaveFileDialog1.ShowDialog()

            str = SaveFileDialog1.FileName

            filename = str


            If (str = "") Then
                Exit Sub
            End If

            Try

                ' The extension is the lowercased text after the last dot: "report.XLSX" gives
                ' "xlsx" and goes to WriteExcel. A name with no dot yields the whole name and is
                ' rejected.
                If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                    WriteExcel()
                ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                    WriteText()
                ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                    WriteText()
                Else
                    MsgBox("Invalid File Type", , "Invalid Type")
                End If

            Catch ex As Exception

                MsgBox(ex.ToString & vbNewLine & ex.Message)

            End Try
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try

    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation before marking the checked rows Success.
    ''' </summary>
    Private Sub btnSuc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuc.Click

        Dim res As String
        Try
            res = MessageBox.Show("Do you really want to change status to Success(es)?", "Success", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = vbYes Then
                operationSuccess()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For each checked row, asks RechargeStatus about its channel and Auto No. Only Timeout rows
    ''' are changed, then a notify row is added. The grid is reloaded afterwards.
    ''' </summary>
    Private Sub operationSuccess()
        Try

            Dim amount As Integer
            Dim simbal As String
            Dim status As String
            Dim collection As ListView.CheckedListViewItemCollection = lsvinbox.CheckedItems

            For Each li In collection
                no = li.SubItems(1).Text
                chnl = li.SubItems(6).Text
                ' Amount text is converted to Integer. Non-numeric text throws, which ends the
                ' loop, and rows already changed stay changed.
                amount = li.SubItems(5).Text
                simbal = li.SubItems(19).Text
                status = RechargeStatus(chnl, no)
                ' Only rows still Timeout in the database, in any case, are changed. Other checked
                ' rows are skipped without a message.
                If LCase(status) = "timeout" Then
                    ' SMSText is set to 'Manually' along with the new status, matching on channel
                    ' and Auto No as the delete does.
                    com = New MySqlCommand("update  rechargetable  set smstext='Manually',status='Success' where channel=@chnl and autono=" & no, frmcon)
                    com.Parameters.AddWithValue("@chnl", chnl)
                    com.ExecuteNonQuery()
                    Try
                        ' A notify row keyed by the Auto No is added. When the insert fails, for
                        ' example on a duplicate, the update above is kept and only the log is
                        ' written.
                        com = New MySqlCommand("insert into notify values (" & no & ", false, '' )", frmcon)
                        com.ExecuteNonQuery()
                    Catch ex As Exception
                        ' Each entry goes to the start of ErrorLogTab. The separator is inserted
                        ' after the message, so it ends up above it and the newest entry is on
                        ' top.
                        ErrorLogTab = ErrorLogTab.Insert(0, System.DateTime.Now & " Error Duplicate Entry In Noitfy Operation Success:" & ex.Message & ex.StackTrace & vbNewLine)
                        ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                    End Try
                End If
            Next
            ReadFolder()
            chkall.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnFail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFail.Click

        Dim res As String
        Try
            res = MessageBox.Show("Do you really want to change status to Failed(s)?", "Failed", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = vbYes Then
                operationFailed()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Like operationSuccess, but before marking a Timeout row Failed it calls
    ''' CreditDebitWithBalance and adds the amount back to the channel's ChannelBalance row.
    ''' </summary>
    Private Sub operationFailed()
        Try
            Dim amount As Integer
            Dim simbal As String
            Dim status As String
            Dim mobileNumber, serviceName As String
            Dim collection As ListView.CheckedListViewItemCollection = lsvinbox.CheckedItems

            For Each li In collection
                no = li.SubItems(1).Text
                chnl = li.SubItems(6).Text
                amount = li.SubItems(5).Text
                ' SubItems(19) holds field 20 of the row, the column headed Username in the grid.
                simbal = li.SubItems(19).Text
                status = RechargeStatus(chnl, no)
                mobileNumber = li.SubItems(2).Text
                serviceName = li.SubItems(3).Text
                ' Status is re-read from the database, so a row changed elsewhere since the last
                ' refresh is skipped and not refunded twice.
                If LCase(status) = LCase("Timeout") Then
                    ' The description joins the mobile, service and amount with "*". For example,
                    ' mobile M, service S and amount 50 give "M*S*50". The Auto No is passed last.
                    ObjFunction.CreditDebitWithBalance("Dr", simbal, "Refund", "", amount, mobileNumber & "*" & serviceName & "*" & amount, no)
                    ' The three statements run in order with no transaction, so a failure partway
                    ' leaves the earlier ones applied and ends the loop.
                    Me.com = New MySqlCommand("update ChannelBalance set Balance = Balance + " & amount & " where ChannelId = @chnl", frmcon)
                    com.Parameters.AddWithValue("@chnl", chnl)
                    com.ExecuteNonQuery()
                    ' The status changes only after both balance steps, so a row that fails before
                    ' this point still shows as Timeout.
                    com = New MySqlCommand("update  rechargetable  set smstext='Manually',status='Failed' where channel=@chnl and autono=" & no, frmcon)
                    com.Parameters.AddWithValue("@chnl", chnl)
                    com.ExecuteNonQuery()
                    Try
                        com = New MySqlCommand("insert into notify values (" & no & ", false, '' )", frmcon)
                        com.ExecuteNonQuery()
                    Catch ex As Exception
                        ErrorLogTab = ErrorLogTab.Insert(0, System.DateTime.Now & " Error Duplicate Entry In Noitfy Operation Failed:" & ex.Message & ex.StackTrace & vbNewLine)
                        ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                    End Try
                End If
            Next
            ReadFolder()
            chkall.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
