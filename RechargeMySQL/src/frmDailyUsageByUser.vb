' Shows recharge amounts per user, channel, day, service and service type, split into one column
' per status, in a list view. A second list view holds the status totals, and the same rows can be
' exported to a text, CSV or Excel file. Load and the search button both build two SQL strings
' into the shared fields query and LiQueryTally, then call ReadFolder and ReadFolderLsvTally,
' which rebuild the columns and fill the two lists. Export reruns whichever query was built last,
' so a file holds the rows of the last load or search. Search criteria come from a panel whose
' text boxes can be typed into or filled from the date pickers.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Public Class frmDailyUsageByUser
    ''' <summary>
    ''' query and LiQueryTally hold the SQL of the last load or search, and the readers and both
    ''' export writers run them as they stand. str and filename carry the chosen export path from
    ''' exporttool_Click to the writers.
    ''' </summary>
    Dim str As String, filename As String, pname As String, query As String, expquery As String, LiQueryTally As String
    ''' <summary>
    ''' a has ten slots, indexes 0 to 9, one for each column of the detail query, and WriteText
    ''' fills it for each row. ext holds the lower-cased Excel extension that WriteExcel uses to
    ''' pick its template.
    ''' </summary>
    Dim files() As String, a(9) As String, fls(50) As String, mobile As String, mes As String, strdttime As String, strdttime1 As String, ext As String
    Dim f As FileInfo, sr As StreamReader
    Dim i As Integer, j As Integer, k As Integer, l As Integer, count As Integer, no As Integer
    Dim col As ColumnHeader, li As ListViewItem, LiTally As ListViewItem
    Dim first As Boolean, flag As Boolean
    Dim proc As Process
    Private Sub frmDailyUsageByUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each IF sends a row's Amount to the column of its STATUS and 0 to the others, so the
        ' sums turn status rows into five columns per group. Only rows whose CURTIME falls on
        ' today's date are read, with today formatted as yyyy-MM-dd to match DATE_FORMAT.
        query = "SELECT UserName,channel, DATE_FORMAT(CURTIME, '%Y-%m-%d') AS DATE,Service,SerType,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess,SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success,SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' GROUP BY UserName,Channel,DATE_FORMAT(CURTIME, '%Y-%m-%d'),Service,SerType"
        ' Wraps the same grouped query as a derived table t and sums each status column across all
        ' groups, giving one row of five totals for lsvtally.
        LiQueryTally = "SELECT SUM(t.Pending),SUM(t.InProcess),SUM(t.Timeout),SUM(t.Success),SUM(t.Failed) FROM(SELECT UserName,channel,DATE_FORMAT(CURTIME, '%Y-%m-%d') AS DATE,Service,SerType,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess,SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success,SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' GROUP BY UserName,Channel,DATE_FORMAT(CURTIME, '%Y-%m-%d'),Service,SerType)AS t"
        ' The detail list is filled first, then the totals, and both read the fields just set.
        ReadFolder()
        ReadFolderLsvTally()
    End Sub
    ''' <summary>
    ''' Adds a left-aligned column with the given caption and pixel width to lsvinbox; the shared
    ''' col field is replaced on each call.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Same as CreateColumn, but for the totals list lsvtally.
    ''' </summary>
    Private Sub CreateLsvTally(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvtally.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds lsvtally and fills it from LiQueryTally. The outer SUMs return one row even when no
    ''' recharge matched, with NULL in each column, and the loop shows those as blanks.
    ''' </summary>
    Private Sub ReadFolderLsvTally()
        Try
            first = True
            Dim count = 0
            lsvtally.View = View.Details
            ' Clear drops the columns as well as the items, so the columns are added again each
            ' time and repeated calls do not stack them.
            lsvtally.Clear()
            ' The narrow blank first column holds each item's own Text, which stays empty. The
            ' reader's fields go into subitems, so field 0 shows under Pending.
            CreateLsvTally("", 5)
            CreateLsvTally("Pending", 130)
            CreateLsvTally("InProcess", 130)
            CreateLsvTally("Timeout", 130)
            CreateLsvTally("Success", 130)
            CreateLsvTally("Failed", 130)
            Using objconn As New MySqlConnection(ConStr)
                Using objcmd = New MySqlCommand(LiQueryTally, objconn)
                    ' Allows 14400 seconds, four hours, before the command gives up.
                    objcmd.CommandTimeout = 14400
                    objconn.Open()
                    Using reader As MySqlDataReader = objcmd.ExecuteReader
                        While reader.Read
                            LiTally = New ListViewItem
                            LiTally.Checked = False
                            For i = 0 To reader.FieldCount - 1
                                ' Visual Basic treats Nothing as an empty string in this
                                ' comparison, so the Else branch catches DBNull, whose ToString is
                                ' empty, and puts a space in its place.
                                If (reader(i)).ToString <> Nothing Then
                                    LiTally.SubItems.Add(reader(i))
                                Else
                                    LiTally.SubItems.Add(" ")
                                End If
                            Next
                            lsvtally.Items.Add(LiTally)
                            count += 1
                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' Any connection or query error is shown with its stack trace, and the list keeps
            ' whatever columns and rows were added before the failure.
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds lsvinbox with eleven columns and one item per row of query, then shows the row
    ''' count. Because of the leading blank column, reader field i lands in column i+1, so UserName
    ''' through Failed line up with the ten captions.
    ''' </summary>
    Private Sub ReadFolder()
        Try
            first = True
            Dim count = 0
            lsvinbox.View = View.Details
            lsvinbox.Clear()
            CreateColumn("", 6)
            CreateColumn("UserName", 100)
            CreateColumn("Channel", 100)
            CreateColumn("Date", 100)
            CreateColumn("Service", 80)
            CreateColumn("SerType", 80)
            CreateColumn("Pending", 80)
            CreateColumn("InProcess", 80)
            CreateColumn("Timeout", 80)
            CreateColumn("Success", 80)
            CreateColumn("Failed", 80)

            Using objconn As New MySqlConnection(ConStr)
                Using objcmd = New MySqlCommand(query, objconn)
                    objcmd.CommandTimeout = 14400
                    objconn.Open()
                    Using reader As MySqlDataReader = objcmd.ExecuteReader
                        While reader.Read
                            li = New ListViewItem
                            li.Checked = False
                            For i = 0 To reader.FieldCount - 1
                                If (reader(i)).ToString <> Nothing Then
                                    li.SubItems.Add(reader(i))
                                Else
                                    li.SubItems.Add(" ")
                                End If
                            Next
                            lsvinbox.Items.Add(li)
                            count += 1
                        End While
                    End Using
                End Using
            End Using
            ' This counts grouped rows, not recharges. For example, three recharges by one user on
            ' one service and channel in one day make one record.
            lblRecords.Text = count & " Record(s)"
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        ' The panel is reset only when it is hidden; a second click while it is open keeps what
        ' has been typed.
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            txtuname.Clear()
            txtdtfrom.Focus()
            Panel1.Show()
        Else
            Exit Sub
        End If
    End Sub
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        Dim dtchk As DateTime
        ' Both boxes must hold text that parses as a date; dtchk only receives the parsed value
        ' and is not read afterwards.
        If txtdtfrom.Text = "" Or txtdtto.Text = "" Or Not DateTime.TryParse(txtdtfrom.Text, dtchk) Or Not DateTime.TryParse(txtdtto.Text, dtchk) Then
            MsgBox("Enter Date to Search.", , "Enter Details")
            Exit Sub
        End If
        flag = False
        ' Uses the same grouped status sums as at load, but over an inclusive date range. Both
        ' ends are reformatted as yyyy-MM-dd and compared as strings with DATE_FORMAT's output,
        ' which sorts in the same order as the dates.
        query = "SELECT UserName,channel, DATE_FORMAT(CURTIME, '%Y-%m-%d') AS DATE,Service,SerType,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess,SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success,SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable WHERE DATE_FORMAT(CurTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'"
        LiQueryTally = "SELECT SUM(t.Pending),SUM(t.InProcess),SUM(t.Timeout),SUM(t.Success),SUM(t.Failed) FROM(SELECT UserName,channel,DATE_FORMAT(CURTIME, '%Y-%m-%d') AS DATE,Service,SerType,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess,SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success,SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable WHERE DATE_FORMAT(CurTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'"
        ' An optional user name narrows both queries the same way, so the totals match the detail
        ' rows. The text is escaped before it is placed between quotes.
        If txtuname.Text <> "" Then
            query &= " and Username = '" & MySqlHelper.EscapeString(txtuname.Text) & "' "
            LiQueryTally &= "and UserName='" & MySqlHelper.EscapeString(txtuname.Text) & "'"
        End If
        ' GROUP BY is appended after the optional filter so that it follows the whole WHERE
        ' clause.
        query &= "group by UserName,Channel,DATE_FORMAT(curtime, '%Y-%m-%d'),Service,SerType"
        LiQueryTally &= "group by UserName,Channel,DATE_FORMAT(curtime, '%Y-%m-%d'),Service,SerType)as t"
        ReadFolder()
        ReadFolderLsvTally()
        ' Runs after both readers, since the queries are already built; clearing and then hiding
        ' leaves the panel empty for its next opening.
        SrchClear()
        Panel1.Hide()
    End Sub
    Sub SrchClear()
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtuname.Clear()
        txtdtfrom.Focus()
    End Sub
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        SrchClear()
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Visible = False
    End Sub
    ''' <summary>
    ''' Copies the picked date's display text into the box, which cmdsearch_Click then parses; a
    ''' typed date works too.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub
    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        ' Both lists return to today, as the form opens.
        frmDailyUsageByUser_Load(sender, e)
    End Sub
    ''' <summary>
    ''' Asks for a target file and picks the writer by the text after the last dot, lower-cased. For
    ''' example, report.XLSX gives xlsx and goes to WriteExcel, while .txt and .csv both go to
    ''' WriteText. Cancelling leaves FileName empty, and nothing is written.
    ''' </summary>
    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName()
            filename = str
            If str <> "" Then
                Try
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        ' ext is set only on this branch, since only WriteExcel reads it.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        WriteExcel()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        WriteText()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        WriteText()
                    Else
                        MsgBox("Invalid File Type", , "Invalid Type")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString + vbNewLine + ex.Message)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Reruns query and writes a header line, then one comma-joined line per row, to the file named
    ''' in filename, replacing any file already there.
    ''' </summary>
    Private Sub WriteText()
        Using w As New IO.StreamWriter(filename)
        w.WriteLine("UserName,Channel,Date,Service,SerType,Pending,InProcess,Timeout,Success,Failed")
        Using objConn As New MySqlConnection(ConStr)
            Using objcmd = New MySqlCommand(query, objConn)
                objcmd.CommandTimeout = 14400
                objConn.Open()
                Using read As MySqlDataReader = objcmd.ExecuteReader
                    While read.Read
                        For i = 0 To read.FieldCount - 1
                            ' NULL fields become empty text between commas, so every line keeps
                            ' its ten places.
                            If (read(i)).ToString <> Nothing Then
                                a(i) = (read(i))
                            Else
                                a(i) = ""
                            End If
                        Next
                        str = a(0)
                        For i = 1 To read.FieldCount - 1
                            str &= "," & a(i)
                        Next
                        w.WriteLine(str)
                    End While
                End Using
            End Using
        End Using
        w.Close()
        End Using
        MsgBox("Export Completed")
    End Sub
    ''' <summary>
    ''' Copies a template workbook over the chosen file, opens it in Excel through Interop, writes
    ''' each row of query into it starting at row 2, and saves. The template is chosen by ext, so
    ''' the copy keeps the format its extension names.
    ''' </summary>
    Private Sub WriteExcel()
        Dim xlApp As Excel.Application = New Excel.Application
        Try
            Dim ms As String = Replace(Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)
            If ext = "xlsx" Then
                ms = AppPath & "\Excel\DummyDailyUsageByUser.xlsx"
            Else
                ms = AppPath & "\Excel\DummyDailyUsageByUser.xls"
            End If
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(ms)
            ' True overwrites the target, so exporting to an existing workbook replaces it with
            ' the template before the rows are written.
            fi.CopyTo(filename, True)
            Dim ExcelWork As Excel.Workbook = xlApp.Workbooks.Open(filename)
            Dim ExcelSheet As Excel.Worksheet = ExcelWork.ActiveSheet
            If query <> "" Then
                Dim j As Integer = 2
                Using objConn As New MySqlConnection(ConStr)
                    Using objcmd = New MySqlCommand(query, objConn)
                        objcmd.CommandTimeout = 14400
                        objConn.Open()
                        Using objDR As MySqlDataReader = objcmd.ExecuteReader
                            Do While objDR.Read
                                ' 65 is the character code of A, and each field moves one letter
                                ' right, so field 0 goes to column A and field 9 to column J. The
                                ' first data row is row 2.
                                Dim s As Integer = 65
                                For i As Integer = 0 To 9
                                    ExcelSheet.Range(Microsoft.VisualBasic.Chr(s) & j).Value = objDR(i)
                                    s += 1
                                Next
                                j += 1
                            Loop
                        End Using
                    End Using
                End Using
                ExcelWork.Save()
                ExcelWork.Close()
                xlApp.Quit()
                ' Dropping the references and forcing a collection that waits for pending
                ' finalizers lets the COM objects be released, so the Excel process can end after
                ' Quit.
                ExcelSheet = Nothing
                ExcelWork = Nothing
                xlApp = Nothing
                MsgBox("Export Completed")
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Else
                MsgBox("No Data To Export")
                ExcelWork.Close(False)
                xlApp.Quit()
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
            If xlApp IsNot Nothing Then
                ' Turns off prompts so that Quit does not wait on a save question for the open
                ' workbook.
                xlApp.DisplayAlerts = False
                xlApp.Quit()
            End If
        End Try
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
