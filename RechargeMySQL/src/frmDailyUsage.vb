' Shows recharge amounts from the MySQL table rechargetable in two lists. lsvinbox has one row per
' channel, with Amount summed for each status. lsvtally has one row of totals across channels. On
' load both SQL texts are built for today's date. A search rebuilds them for a date range and an
' optional username, then reruns both readers. ReadFolder, ReadFolderLsvTally and the export
' writers all read the shared fields query, LiQueryTally and unameParam, so the texts must be set
' before any of them runs. Export reuses query to write the per-channel rows to a comma-separated
' file or to a copy of an Excel template.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Ports
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms.Application

Imports MySql.Data.MySqlClient

Public Class frmDailyUsage
    ''' <summary>
    ''' query holds the per-channel SQL that lsvinbox and both export paths use, and LiQueryTally
    ''' holds the totals SQL for lsvtally. Both are rebuilt on load and on each search.
    ''' </summary>
    Dim str, filename, pname, query, expquery As String
    Dim LiQueryTally As String
    ''' <summary>
    ''' a holds one row's field values during text export. Its ten slots cover the six columns that
    ''' the per-channel query returns.
    ''' </summary>
    Dim files(), a(9), fls(50), mobile, mes, strdttime, strdttime1, ext As String
    Dim f As FileInfo
    Dim sr As StreamReader
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim LiTally As ListViewItem
    Dim first, flag As Boolean
    Dim proc As Process
    Dim unameParam As String = ""
    ''' <summary>
    ''' Builds both SQL texts for the current date, formatted yyyy-MM-dd to match DATE_FORMAT on
    ''' CURTIME, then fills both lists. Each status column sums Amount through IF, so a channel
    ''' whose only rows are Success rows of 50 and 20 shows 70 under Success and 0 in every other
    ''' column.
    ''' </summary>
    Private Sub frmDailyUsage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        query = "SELECT channel,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess,SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success,SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' GROUP BY Channel"
        ' Wraps the per-channel query as the derived table t and sums each of its columns, which
        ' gives a single row of totals across all channels.
        LiQueryTally = "SELECT SUM(t.Pending),SUM(t.InProcess),SUM(t.Timeout),SUM(t.Success),SUM(t.Failed) FROM(SELECT channel,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess,SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success,SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' GROUP BY Channel,DATE_FORMAT(CURTIME, '%Y-%m-%d'))AS t"
        ReadFolder()
        ReadFolderLsvTally()
    End Sub
    ''' <summary>
    ''' Adds a left-aligned header to lsvinbox. The shared col field is replaced on each call, so
    ''' only the list keeps the header.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Adds a left-aligned header to lsvtally in the same way CreateColumn does for lsvinbox.
    ''' </summary>
    Private Sub CreateLsvTally(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvtally.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds lsvtally from LiQueryTally: it clears the list, recreates the headers, then turns
    ''' each reader row into one item. The blank 5-pixel first column holds the item's own empty
    ''' text, and the sub-items start after it, so field 0 appears under Pending. An exception is
    ''' shown in a message box and leaves any items already added.
    ''' </summary>
    Private Sub ReadFolderLsvTally()
        Try
            first = True
            Dim count = 0

            lsvtally.View = View.Details
            lsvtally.Clear()
            CreateLsvTally("", 5)
            CreateLsvTally("Pending", 130)
            CreateLsvTally("InProcess", 130)
            CreateLsvTally("Timeout", 130)
            CreateLsvTally("Success", 130)
            CreateLsvTally("Failed", 130)

            Using con As New MySqlConnection(ConStr)


                Using cmd As New MySqlCommand(LiQueryTally, con)

                    cmd.CommandTimeout = 14400
                    cmd.Parameters.AddWithValue("@uname", unameParam)
                    con.Open()
                    Using reader As MySqlDataReader = cmd.ExecuteReader
                        Do While reader.Read
                            LiTally = New ListViewItem
                            LiTally.Checked = False

                            ' A null field, such as a SUM over no rows, converts to an empty
                            ' string, which VB treats as equal to Nothing, so a single space is
                            ' shown instead.
                            For i = 0 To reader.FieldCount - 1
                                If reader.Item(i).ToString <> Nothing Then
                                    LiTally.SubItems.Add(reader.Item(i))
                                Else
                                    LiTally.SubItems.Add(" ")
                                End If
                            Next

                            lsvtally.Items.Add(LiTally)
                            count += 1
                        Loop
                    End Using
                End Using
            End Using

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds lsvinbox from query, one item per channel row, and writes the row count to
    ''' lblRecords. The blank first column takes the item text, so the channel name falls under the
    ''' Channel header. count is local and restarts at zero. If an exception occurs, the label keeps
    ''' its previous text.
    ''' </summary>
    Private Sub ReadFolder()

        Try
            first = True
            Dim count = 0

            lsvinbox.View = View.Details
            lsvinbox.Clear()
            CreateColumn("", 5)
            CreateColumn("Channel", 130)
            CreateColumn("Pending", 130)
            CreateColumn("InProcess", 130)
            CreateColumn("Timeout", 130)
            CreateColumn("Success", 130)
            CreateColumn("Failed", 130)

            Using con As New MySqlConnection(ConStr)


                Using cmd As New MySqlCommand(query, con)

                    ' The command timeout is in seconds, so 14400 allows up to four hours.
                    cmd.CommandTimeout = 14400
                    cmd.Parameters.AddWithValue("@uname", unameParam)
                    con.Open()
                    Using reader As MySqlDataReader = cmd.ExecuteReader
                        Do While reader.Read
                            li = New ListViewItem
                            li.Checked = False

                            For i = 0 To reader.FieldCount - 1
                                If reader.Item(i).ToString <> Nothing Then
                                    li.SubItems.Add(reader.Item(i))
                                Else
                                    li.SubItems.Add(" ")
                                End If
                            Next

                            lsvinbox.Items.Add(li)
                            count += 1
                        Loop
                    End Using
                End Using
            End Using
            lblRecords.Text = count & " Record(s)"

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the search panel with cleared inputs only while it is hidden. A click while it is
    ''' shown does nothing.
    ''' </summary>
    Private Sub serachtool_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            txtuname.Clear()

            txtdtfrom.Focus()
            Panel1.Show()
        End If

    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Visible = False
    End Sub
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        SrchClear()
    End Sub
    ''' <summary>
    ''' Checks both date boxes, then rebuilds both SQL texts for the range from..to and refreshes
    ''' the lists. BETWEEN includes both ends, so equal from and to dates select only that day's
    ''' rows.
    ''' </summary>
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        Dim dtParsed As Date
        ' Or evaluates both sides; an empty box is reported before any parse is tried.
        If txtdtfrom.Text = "" Or txtdtto.Text = "" Then
            MsgBox("Enter Date to Search.", , "Enter Details")
        ElseIf Not Date.TryParse(txtdtfrom.Text, dtParsed) OrElse Not Date.TryParse(txtdtto.Text, dtParsed) Then
            MsgBox("Enter a valid Date to Search.", , "Enter Details")
        Else
            flag = False

            query = "SELECT channel,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess,SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success,SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "
            LiQueryTally = "SELECT SUM(t.Pending),SUM(t.InProcess),SUM(t.Timeout),SUM(t.Success),SUM(t.Failed) FROM(SELECT channel,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess,SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success,SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'"
            ' The username condition must be added before the group by. For the totals text, the
            ' closing parenthesis and alias are added only after this point.
            If txtuname.Text <> "" Then
                unameParam = txtuname.Text
                query = query & " and Username = @uname "
                LiQueryTally = LiQueryTally & " and Username=@uname "
            End If
            ' Every text this can follow ends in a space, which keeps the group by separated from
            ' the condition before it.
            query = query & "group by Channel"
            LiQueryTally = LiQueryTally & "group by Channel) AS t"
            ReadFolder()
            ReadFolderLsvTally()
            ' The boxes are cleared only after the SQL texts are built, because building them
            ' reads the boxes.
            SrchClear()
            Panel1.Hide()
        End If

    End Sub
    ''' <summary>
    ''' Resets both pickers to now and empties the search boxes. Used by the reset button and after
    ''' each search.
    ''' </summary>
    Sub SrchClear()
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtuname.Clear()

        txtdtfrom.Focus()
    End Sub
    ''' <summary>
    ''' Asks for a target path and dispatches by extension. xls and xlsx go to the Excel template
    ''' writer, while txt and csv both go to the comma-separated writer. The path is kept in
    ''' filename and the Excel extension in ext, which the writers read. A cancelled dialog leaves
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
                    ' The extension is the text after the last dot. With no dot, LastIndexOf
                    ' returns -1 and the whole name is compared, so a name like report ends at
                    ' Invalid File Type.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower()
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
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Writes a header line, then reruns query and writes each row's fields joined by commas. The
    ''' file holds the per-channel rows but not the totals row. The writer replaces any existing
    ''' file at filename.
    ''' </summary>
    Private Sub WriteText()
        Using sw As StreamWriter = New StreamWriter(filename)
        sw.WriteLine("Channel,Pending,InProcess,Timeout,Success,Failed")

        Using con As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand(query, con)
                cmd.CommandTimeout = 14400
                cmd.Parameters.AddWithValue("@uname", unameParam)
                con.Open()
                Using reader As MySqlDataReader = cmd.ExecuteReader

                    Do While reader.Read
                        For i = 0 To reader.FieldCount - 1
                            If reader.Item(i).ToString <> Nothing Then
                                a(i) = reader.Item(i)
                            Else
                                a(i) = ""
                            End If
                        Next
                        ' The join starts from field 0 so no leading comma appears. A row
                        ' Alpha,0,0,0,70,0 is written exactly as that line.
                        str = a(0)
                        For i = 1 To reader.FieldCount - 1
                            str = str & "," & a(i)
                        Next
                        sw.WriteLine(str)
                    Loop
                End Using
            End Using
        End Using

        End Using
        MsgBox("Export Completed")
    End Sub
    ''' <summary>
    ''' Copies the template workbook that matches ext over filename, opens the copy through Excel
    ''' interop, and writes each query row into the active sheet. Writing starts at row 2, so the
    ''' template's first row stays in place.
    ''' </summary>
    Private Sub WriteExcel()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            xlApp = New Microsoft.Office.Interop.Excel.Application
            Dim aPath As String = Replace(Application.StartupPath, "\bin\debug", "")
            If ext = "xlsx" Then
                aPath = AppPath & "\Excel\DummyDailyUsage.xlsx"
            Else
                aPath = AppPath & "\Excel\DummyDailyUsage.xls"
            End If


            Dim fileInfo = New FileInfo(aPath)
            ' CopyTo with overwrite set to True replaces any file already at the chosen path
            ' before Excel opens it.
            fileInfo.CopyTo(filename, True)

            xlBook = xlApp.Workbooks.Open(filename)
            Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet = xlBook.ActiveSheet

            If query <> "" Then
                k = 2
                Using con As New MySqlConnection(ConStr)
                    Using cmd As New MySqlCommand(query, con)
                        cmd.CommandTimeout = 14400
                        cmd.Parameters.AddWithValue("@uname", unameParam)

                        con.Open()
                        Using reader As MySqlDataReader = cmd.ExecuteReader
                            Do While reader.Read
                                ' j is the character code of the column letter, so 65 is A and
                                ' field i goes to column A plus i, from A to F. k starts at 2 and
                                ' rises once per row, so the third row read lands in row 4.
                                j = 65
                                For i = 0 To 5
                                    xlSheet.Range(Chr(j) & k).Value = reader.Item(i)
                                    j += 1
                                Next
                                k += 1
                            Loop
                        End Using
                    End Using
                End Using
                ' The workbook is saved and closed and Excel quit before the references are
                ' cleared, so the collection that follows can release the COM objects.
                xlBook.Save()
                xlBook.Close()
                xlApp.Quit()
                xlSheet = Nothing
                xlBook = Nothing
                xlApp = Nothing

                MsgBox("Export Completed")

                GC.Collect()
                GC.WaitForPendingFinalizers()

            Else
                MsgBox("No Data To Export")
                xlBook.Close(False)
                xlApp.Quit()

            End If

        Catch ex As Exception
            ' On failure the workbook is closed without saving and Excel is quit, each only if it
            ' was created.
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
            If xlBook IsNot Nothing Then xlBook.Close(False)
            If xlApp IsNot Nothing Then xlApp.Quit()
        End Try
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies the picker's displayed text into the box that the search parses.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub
    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        ' Both lists return to today, as the form opens. These texts have no @uname, so
        ' unameParam is not used.
        frmDailyUsage_Load(sender, e)
    End Sub

End Class
