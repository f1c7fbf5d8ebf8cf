' Builds a per-channel, per-day tally of successful recharges from rechargetable, shows it in the
' list view, and exports it to a comma-separated text file or an Excel workbook. A shared query
' string picks the day-and-channel groups. Load and the cancel button set it to today, and the
' search panel sets it to a date range. ReadFolder, WriteText and WriteExcel each re-run whatever
' query holds when they are called. For each group, two more lookups by the lowest and highest
' AutoNo fetch the opening and closing balances, and the total and net amounts are derived from
' them. The same derivation is repeated in the grid, text and Excel paths, so a formula change
' must be made in all three.
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Text.RegularExpressions
Public Class frmSimTally
    Dim str As String
    Dim filename As String
    Dim pname As String
    ''' <summary>
    ''' query is the state shared across the form. Exports re-execute it against the database
    ''' instead of reading the list view, so they reproduce the last displayed selection with
    ''' current data.
    ''' </summary>
    Dim query, expquery As String
    Dim files() As String
    Dim a(9) As String
    Dim fls(50) As String
    Dim mobile As String
    Dim mes As String
    Dim strdttime As String
    Dim strdttime1 As String
    Dim ext As String
    Dim f As FileInfo
    Dim sr As StreamReader
    ''' <summary>
    ''' WriteExcel uses j as a character code for the column letter and k as the worksheet row
    ''' number; ReadFolder1 uses i as its field index.
    ''' </summary>
    Dim i, j, k, l As Integer
    Dim count, no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim first As Boolean
    Dim flag As Boolean
    Private Sub frmSimTally_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Today is formatted as yyyy-MM-dd to match the DATE_FORMAT output, so the string equality
        ' keeps only today's rows. Grouping yields one row per channel.
        query = "SELECT Channel, DATE_FORMAT(CURTIME,'%Y-%m-%d') AS DATE, MIN(AutoNo) as MinAuto,MAX(Autono) as MaxAuto,SUM(Amount) AS SuccessAmount FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') ='" & Now().ToString("yyyy-MM-dd") & "' AND STATUS='Success' GROUP BY  DATE_FORMAT(CURTIME, '%Y-%m-%d'),Channel"

        ReadFolder()

    End Sub

    ''' <summary>
    ''' Adds one left-aligned column to lsvinbox; callers must add columns in the same order in
    ''' which subitems are later added.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader()
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Fills the list view from query. Each result row becomes one item, and two extra queries per
    ''' row turn its AutoNo range into opening and closing balances.
    ''' </summary>
    Private Sub ReadFolder()
        Try
            first = True
            ' This local count shadows the form-level count field, so the record label reflects
            ' only this run.
            Dim count = 0

            lsvinbox.View = View.Details
            ' Clear removes columns as well as items, which is why every column is recreated on
            ' each reload.
            lsvinbox.Clear()
            ' This narrow first column shows the item's own text, which is left empty; the real
            ' values start at subitem 1.
            CreateColumn("", 6)
            CreateColumn("Channel", 130)
            CreateColumn("Date", 130)
            CreateColumn("Opening Bal", 130)
            CreateColumn("Closing Bal", 130)
            CreateColumn("Total Amnt", 130)
            CreateColumn("Success Amnt", 130)
            CreateColumn("Net Amnt", 130)
            Try
                Using con As New MySqlConnection(ConStr)

                    Using cmd As New MySqlCommand(query, con)
                        ' CommandTimeout is in seconds, so 14400 allows each query up to four
                        ' hours.
                        cmd.CommandTimeout = 14400
                        con.Open()
                        Using ar As MySqlDataReader = cmd.ExecuteReader
                            Dim clbal, openbal, simbal, totalamt, opbal, pp, nn, ss As Double
                            Dim chnl, opdt, min, max As Object
                            While ar.Read
                                li = New ListViewItem
                                li.Checked = False
                                chnl = ar("Channel")
                                opdt = ar("Date")
                                min = ar("MinAuto")
                                max = ar("MaxAuto")
                                ss = ar("SuccessAmount")
                                ' Zeroing per group makes a failed or empty balance lookup show 0
                                ' instead of the previous group's figures.
                                simbal = 0
                                totalamt = 0
                                opbal = 0
                                clbal = 0

                                Try
                                    ' A separate connection is needed because the outer reader
                                    ' still holds con open, and the MySQL connector allows only
                                    ' one open reader per connection.
                                    Using con1 As New MySqlConnection(ConStr)
                                        ' min is the lowest AutoNo among the group's successful
                                        ' rows, so this reads the group's first transaction.
                                        Using cmd1 As New MySqlCommand("select simbalance,amount from rechargetable where autono=" & min & "", con1)
                                            cmd1.CommandTimeout = 14400
                                            con1.Open()
                                            Using ar1 As MySqlDataReader = cmd1.ExecuteReader
                                                ' If no row matches, simbal and totalamt stay 0,
                                                ' which makes the opening balance 0.
                                                If ar1.Read Then
                                                    simbal = ar1("simbalance")
                                                    totalamt = ar1("amount")
                                                End If
                                            End Using
                                        End Using
                                    End Using
                                    ' The opening balance adds the first row's amount back to its
                                    ' simbalance. For example, simbalance 5000 plus amount 200
                                    ' gives 5200.
                                    opbal = simbal + totalamt
                                Catch ex As Exception
                                    ' A lookup failure is reported and the loop carries on with
                                    ' the zeroed values, so one bad group does not stop the
                                    ' listing.
                                    MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                                End Try
                                Try
                                    Using con2 As New MySqlConnection(ConStr)
                                        ' max is the highest AutoNo in the group, so its
                                        ' simbalance is taken as the closing balance.
                                        Using cmd2 As New MySqlCommand("select simbalance from rechargetable where autono=" & max & "", con2)
                                            cmd2.CommandTimeout = 14400
                                            con2.Open()
                                            Using ar2 As MySqlDataReader = cmd2.ExecuteReader
                                                If ar2.Read Then
                                                    clbal = ar2("simbalance")
                                                End If
                                            End Using
                                        End Using
                                    End Using
                                Catch ex As Exception
                                    MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                                End Try
                                ' nn is shown as the total amount: an opening of 5200 and a
                                ' closing of 3100 give 2100.
                                nn = opbal - clbal
                                ' pp compares the balance drop with the recorded success total.
                                ' Continuing the example, 2100 minus 2000 gives a net of 100.
                                pp = opbal - clbal - ss
                                ' Subitem 0 is the item text, so these seven additions occupy
                                ' indices 1 to 7 in the column order created above.
                                li.SubItems.Add(chnl)
                                li.SubItems.Add(opdt)
                                li.SubItems.Add(opbal)
                                li.SubItems.Add(clbal)
                                li.SubItems.Add(nn)
                                li.SubItems.Add(ss)
                                li.SubItems.Add(pp)

                                ' Subitem 7 is the net amount: positive shows blue, negative red,
                                ' zero black. UseItemStyleForSubItems must be False, or the
                                ' per-subitem ForeColor is ignored.
                                If pp > 0 Then
                                    li.UseItemStyleForSubItems = False
                                    li.SubItems(7).ForeColor = Color.Blue
                                ElseIf pp < 0 Then
                                    li.UseItemStyleForSubItems = False
                                    li.SubItems(7).ForeColor = Color.Red
                                Else
                                    li.UseItemStyleForSubItems = False
                                    li.SubItems(7).ForeColor = Color.Black
                                End If
                                lsvinbox.Items.Add(li)
                                count += 1
                            End While
                        End Using
                    End Using
                End Using
                ' The count is the number of channel-and-day groups, not the number of recharge
                ' transactions.
                lblRecords.Text = count & " Record(s)"
            Catch ex As Exception
                MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list view by copying every result field directly as a subitem, without the balance
    ''' lookups that ReadFolder performs.
    ''' </summary>
    Private Sub ReadFolder1()
        Try
            first = True
            Dim count = 0


            lsvinbox.View = View.Details
            lsvinbox.Clear()
            CreateColumn("", 6)
            CreateColumn("Channel", 130)
            CreateColumn("Date", 130)
            CreateColumn("Opening Bal", 130)
            CreateColumn("Closing Bal", 130)
            CreateColumn("Total Amnt", 130)
            CreateColumn("Success Amnt", 130)
            CreateColumn("Net Amnt", 130)
            Using con As New MySqlConnection(ConStr)

                Using cmd As New MySqlCommand(query, con)
                    cmd.CommandTimeout = 14400
                    con.Open()
                    Using ar As MySqlDataReader = cmd.ExecuteReader
                        Dim val As String
                        While ar.Read
                            li = New ListViewItem
                            li.Checked = False
                            For i = 0 To ar.FieldCount - 1
                                ' A database NULL converts to an empty string, so empty values are
                                ' stored as a single space.
                                If ar(i).ToString() <> vbNullString Then
                                    li.SubItems.Add(ar(i))
                                Else
                                    li.SubItems.Add(" ")
                                End If

                                ' Field i lands at subitem i+1, so field 6 is subitem 7, which has
                                ' just been added when this check runs. The colour rule is the
                                ' same as in ReadFolder.
                                If i = 6 Then
                                    val = ar(i)
                                    If ar(i) > 0 Then
                                        li.UseItemStyleForSubItems = False
                                        li.SubItems(7).ForeColor = Color.Blue
                                    ElseIf ar(i) < 0 Then
                                        li.UseItemStyleForSubItems = False
                                        li.SubItems(7).ForeColor = Color.Red
                                    Else
                                        li.UseItemStyleForSubItems = False
                                        li.SubItems(7).ForeColor = Color.Black
                                    End If
                                End If
                            Next
                            lsvinbox.Items.Add(li)
                            count += 1
                        End While
                    End Using
                End Using
            End Using
            lblRecords.Text = count & " Record(s)"
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the search panel with both pickers set to now and the date boxes empty; nothing
    ''' happens if the panel is already visible.
    ''' </summary>
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            txtdtfrom.Focus()
            Panel1.Show()
        End If

    End Sub
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' Both boxes must be non-empty before any parsing is attempted.
        If txtdtfrom.Text = "" Or txtdtto.Text = "" Then
            MsgBox("Enter Date to Search.", MsgBoxStyle.OkOnly, "Enter Details")
        ElseIf Not Date.TryParse(txtdtfrom.Text, New Date) OrElse Not Date.TryParse(txtdtto.Text, New Date) Then
            MsgBox("Enter a valid Date to Search.", MsgBoxStyle.OkOnly, "Enter Details")
        Else
            flag = False
            ' BETWEEN is inclusive at both ends, and yyyy-MM-dd strings sort in date order. Equal
            ' from and to dates therefore select one day, and a from date later than the to date
            ' selects nothing.
            query = "SELECT Channel, DATE_FORMAT(CURTIME,'%Y-%m-%d') AS DATE, MIN(AutoNo) as MinAuto,MAX(Autono) as MaxAuto,SUM(Amount) AS SuccessAmount FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'"
            query = query & "and Status='Success' group by  DATE_Format(CurTime, '%Y-%m-%d') ,Channel"
            ' The grid reloads before the inputs are cleared, because the query has already
            ' captured the typed dates.
            ReadFolder()
            SrchClear()
            Panel1.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Resets the search inputs without running a search or changing query.
    ''' </summary>
    Sub SrchClear()
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtdtfrom.Focus()
    End Sub
   
   
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        SrchClear()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Asks for a target file and chooses an export format from its extension. Both writers re-run
    ''' the current query.
    ''' </summary>
    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try

            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            ' A cancelled dialog leaves FileName empty, so nothing is exported.
            str = SaveFileDialog1.FileName
            filename = str
            If str <> "" Then
                Try

                    ' The extension is the text after the last dot, compared in lower case. A name
                    ' with no dot gives LastIndexOf -1, so Substring(0) returns the whole name,
                    ' which matches no branch and is reported as an invalid type.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        WriteExcel()

                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        ' txt and csv share the same writer, so both produce identical
                        ' comma-separated content.
                        WriteText()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        WriteText()
                    Else
                        MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                    End If

                Catch ex As Exception
                    MsgBox(ex.ToString() & vbNewLine & ex.Message)
                End Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a header line and then one comma-separated line per group, using the same balance
    ''' derivation as ReadFolder.
    ''' </summary>
    Private Sub WriteText()
        ' The writer is created before the Try, and the Finally closes it, so the file is released
        ' even if a query throws.
        Dim writer As New StreamWriter(filename)
        Try
        ' The seven header names follow the order of the values written on each data line below.
        writer.WriteLine("Channel" & "," & "Date" & "," & "Opening Bal" & "," & "Closing Bal" & "," & "Total Bal" & "," & "Success Amount" & "," & "Net Amount")
        Using con As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand(query, con)
                cmd.CommandTimeout = 14400
                con.Open()
                Using ar As MySqlDataReader = cmd.ExecuteReader
                    Dim clbal, openbal, simbal, totalamt, opbal, pp, nn, ss As Double
                    Dim chnl, opdt, min, max As Object
                    While ar.Read
                        chnl = ar("Channel")
                        opdt = ar("Date")
                        min = ar("MinAuto")
                        max = ar("MaxAuto")
                        ss = ar("SuccessAmount")
                        Try
                            ' This is the same opening-balance lookup as in ReadFolder, on its own
                            ' connection while the outer reader is open.
                            Using con1 As New MySqlConnection(ConStr)
                                Using cmd1 As New MySqlCommand("select simbalance,amount from rechargetable where autono=" & min & "", con1)
                                    cmd1.CommandTimeout = 14400
                                    con1.Open()
                                    Using ar1 As MySqlDataReader = cmd1.ExecuteReader
                                        If ar1.Read Then
                                            simbal = ar1("simbalance")
                                            totalamt = ar1("amount")
                                            opbal = simbal + totalamt
                                        End If
                                    End Using
                                End Using
                            End Using

                            
                        Catch ex As Exception
                            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                        End Try
                        Try
                            Using con2 As New MySqlConnection(ConStr)
                                Using cmd2 As New MySqlCommand("select simbalance from rechargetable where autono=" & max & "", con2)
                                    cmd2.CommandTimeout = 14400
                                    con2.Open()
                                    Using ar2 As MySqlDataReader = cmd2.ExecuteReader
                                        If ar2.Read Then
                                            clbal = ar2("simbalance")
                                        End If
                                    End Using
                                End Using
                            End Using
                        Catch ex As Exception
                            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                        End Try
                        
                        nn = opbal - clbal
                        pp = opbal - clbal - ss
                        ' Values are joined with commas exactly as they convert to strings, with
                        ' no quoting.
                        str = chnl & "," & opdt & "," & opbal & "," & clbal & "," & nn & "," & ss & "," & pp
                        writer.WriteLine(str)
                    End While
                End Using
            End Using
        End Using
        Finally
        writer.Close()
        End Try
        ' This line runs only when no exception escapes; otherwise the exception reaches
        ' exporttool_Click, which displays it.
        MsgBox("Export Completed")
    End Sub
    ''' <summary>
    ''' Copies a template workbook to the chosen file and fills one worksheet row per group through
    ''' Excel automation, then saves and quits Excel.
    ''' </summary>
    Private Sub WriteExcel()
        Dim oExcel As New Excel.ApplicationClass
        Try
            Dim dwg As String = Replace(System.Windows.Forms.Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)

            Dim template As String
            ' The template is chosen by extension so that the copied file's format matches the
            ' name the user chose.
            If ext = "xlsx" Then
                template = AppPath & "\Excel\DummySimTally.xlsx"
            Else
                template = AppPath & "\Excel\DummySimTally.xls"
            End If

            Dim file As System.IO.FileInfo = New IO.FileInfo(template)
            ' CopyTo with True overwrites an existing file at the target path.
            file.CopyTo(filename, True)
            Dim oBooks As Excel.Workbook
            Dim oSheet As Excel.Worksheet
            oBooks = oExcel.Workbooks.Open(filename)
            oSheet = oBooks.ActiveSheet()
            If query <> "" Then
                ' Data starts at row 2, leaving row 1 of the template untouched.
                k = 2
                Using con As New MySqlConnection(ConStr)
                    Using cmd As New MySqlCommand(query, con)
                        cmd.CommandTimeout = 14400
                        con.Open()
                        Using ar As MySqlDataReader = cmd.ExecuteReader
                            Dim clbal, openbal, simbal, totalamt, opbal, pp, nn, ss As Double
                            Dim chnl, opdt, min, max As Object
                            While ar.Read
                                ' Character code 65 is A, so each row restarts at column A.
                                j = 65
                                chnl = ar("Channel")
                                opdt = ar("Date")
                                min = ar("MinAuto")
                                max = ar("MaxAuto")
                                ss = ar("SuccessAmount")
                                Try
                                    Using con1 As New MySqlConnection(ConStr)
                                        Using cmd1 As New MySqlCommand("select simbalance,amount from rechargetable where autono=" & min & "", con1)
                                            cmd1.CommandTimeout = 14400
                                            con1.Open()
                                            Using ar1 As MySqlDataReader = cmd1.ExecuteReader
                                                If ar1.Read Then
                                                    simbal = ar1("simbalance")
                                                    totalamt = ar1("amount")
                                                    opbal = simbal + totalamt
                                                End If

                                            End Using
                                        End Using
                                    End Using

                                Catch ex As Exception
                                    MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                                End Try
                                Try
                                    Using con2 As New MySqlConnection(ConStr)
                                        Using cmd2 As New MySqlCommand("select simbalance from rechargetable where autono=" & max & "", con2)
                                            cmd2.CommandTimeout = 14400
                                            con2.Open()
                                            Using ar2 As MySqlDataReader = cmd2.ExecuteReader
                                                If ar2.Read Then
                                                    clbal = ar2("simbalance")
                                                End If
                                            End Using
                                        End Using
                                    End Using
                                Catch ex As Exception
                                    MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
                                End Try

                                nn = opbal - clbal
                                pp = opbal - clbal - ss
                                ' Seven values fill columns A to G in the same order as the text
                                ' export.
                                oSheet.Range(Chr(j) & k).Value = chnl
                                j = j + 1
                                oSheet.Range(Chr(j) & k).Value = opdt
                                j = j + 1
                                oSheet.Range(Chr(j) & k).Value = opbal
                                j = j + 1
                                oSheet.Range(Chr(j) & k).Value = clbal
                                j = j + 1
                                oSheet.Range(Chr(j) & k).Value = nn
                                j = j + 1
                                oSheet.Range(Chr(j) & k).Value = ss
                                j = j + 1
                                oSheet.Range(Chr(j) & k).Value = pp
                                k = k + 1

                            End While
                        End Using
                    End Using
                End Using

                ' The workbook is saved in place, because the template was already copied to the
                ' target file name.
                oBooks.Save()
                oBooks.Close()
                oExcel.Quit()
                oSheet = Nothing
                oBooks = Nothing
                oExcel = Nothing
                MsgBox("Export Completed")
                ' Collecting and waiting for finalizers releases the COM references set to Nothing
                ' above, so the Excel process can exit.
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Else
                ' This branch runs only when query is empty; the copied template is closed without
                ' saving.
                MsgBox("No Data To Export")
                oBooks.Close(False)
                oExcel.Quit()
            End If
        Catch ex As Exception
            ' Excel is quit on any error so that a hidden instance is not left running.
            If oExcel IsNot Nothing Then oExcel.Quit()
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    Private proc As Process
    ''' <summary>
    ''' Restores today's query and reloads the grid, discarding any date-range search.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        query = "SELECT Channel, DATE_FORMAT(CURTIME,'%Y-%m-%d') AS DATE, MIN(AutoNo) as MinAuto,MAX(Autono) as MaxAuto,SUM(Amount) AS SuccessAmount FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') ='" & Now().ToString("yyyy-MM-dd") & "' AND STATUS='Success' GROUP BY  DATE_FORMAT(CURTIME, '%Y-%m-%d'),Channel"
        ReadFolder()
    End Sub

    ''' <summary>
    ''' Copies the picker's displayed text into the box that cmdsearch_Click parses.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    ''' <summary>
    ''' Closes the form; no state is saved.
    ''' </summary>
    Private Sub cmdclose_Click(sender As System.Object, e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

End Class
