' Sums recharge amounts from rechargetable by status (Pending, InProcess, Timeout, Success,
' Failed). It shows one row per channel and day in lsvinbox and one grand-total row in lsvtally.
' On load both SQL strings cover today's date. The search panel rebuilds the query and
' LiQueryTally fields for a typed date range and an optional user name, then refills both lists.
' Export runs the same query field again, so the file holds whatever the last load or search
' selected. Every command binds searchuname as @uname, which takes effect only when the SQL text
' contains that placeholder.
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop

Public Class frmDailyUsageDateWise
    Dim str As String
    Dim filename As String
    Dim pname As String
    Dim query As String
    Dim expquery As String
    Dim LiQueryTally As String
    Dim searchuname As String
    Dim files() As String
    ''' <summary>
    ''' Holds one exported row's text. An upper bound of 9 gives ten slots, which covers the seven
    ''' columns the query returns.
    ''' </summary>
    Dim a(9) As String
    Dim fls(50) As String
    Dim mobile As String
    Dim mes As String
    Dim strdttime As String
    Dim strdttime1 As String
    Dim ext As String
    Dim f As System.IO.FileInfo
    Dim sr As IO.StreamReader
    Dim i As Integer
    Dim j As Integer
    Dim k As Integer
    Dim l As Integer
    Dim count As Integer
    Dim no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim LiTally As ListViewItem
    Dim first As Boolean
    Dim flag As Boolean
    Dim proc As Process

    Private Sub frmDailyUsageDateWise_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Today's date is formatted yyyy-MM-dd to match DATE_FORMAT(CURTIME, '%Y-%m-%d'), so the
        ' string comparison keeps only today's rows. Each SUM(IF(...)) turns one status into its
        ' own column, and a row with any other status adds 0. For example, channel X with a 100
        ' Success and a 20 Failed today yields X, date, 0, 0, 0, 100, 20.
        query = "SELECT channel, DATE_FORMAT(CURTIME, '%Y-%m-%d') AS DATE," & _
            "SUM(IF(STATUS='Pending',Amount ,0)) AS Pending," & _
            "SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess," & _
            "SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout," & _
            "SUM(IF(STATUS='Success',Amount ,0)) AS Success," & _
            "SUM(IF(STATUS='Failed',Amount ,0)) AS Failed " & _
            "FROM rechargetable " & _
            "WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' GROUP BY Channel,DATE_FORMAT(CURTIME, '%Y-%m-%d')"

        ' Runs the same per-channel grouping as derived table t, then sums its columns into a
        ' single row of five totals across all channels. The column order matches the headers
        ' built in ReadFolderLsvTally.
        LiQueryTally = "SELECT SUM(t.Pending),SUM(t.InProcess),SUM(t.Timeout),SUM(t.Success),SUM(t.Failed) FROM(" & _
             "SELECT channel," & _
             "SUM(IF(STATUS='Pending',Amount ,0)) AS Pending," & _
             "SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess," & _
             "SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout," & _
             "SUM(IF(STATUS='Success',Amount ,0)) AS Success," & _
             "SUM(IF(STATUS='Failed',Amount ,0)) AS Failed " & _
             "FROM rechargetable " & _
             "WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' GROUP BY Channel,DATE_FORMAT(CURTIME, '%Y-%m-%d'))AS t"

        ' Both readers use the SQL strings set just above, so these strings must be assigned
        ' before either call.
        ReadFolder()
        ReadFolderLsvTally()
    End Sub
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader()
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    Private Sub CreateLsvTally(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader()
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvtally.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Clear removes the columns as well as the items, so the headers are rebuilt on every call.
    ''' The item's own text fills column 0 and query values are added as subitems from column 1. The
    ''' narrow blank header therefore keeps the values under Pending through Failed.
    ''' </summary>
    Private Sub ReadFolderLsvTally()
        Try
            first = True
            Dim total = 0
            lsvtally.View = View.Details
            lsvtally.Clear()
            CreateLsvTally("", 5)
            CreateLsvTally("Pending", 100)
            CreateLsvTally("InProcess", 100)
            CreateLsvTally("Timeout", 100)
            CreateLsvTally("Success", 100)
            CreateLsvTally("Failed", 100)
            Using mconn As New MySqlConnection(ConStr)
                Using mcmd As New MySqlCommand(LiQueryTally, mconn)
                    mcmd.CommandTimeout = 14400
                    mcmd.Parameters.AddWithValue("@uname", searchuname)
                    mconn.Open()
                    Using mdr As MySqlDataReader = mcmd.ExecuteReader
                        While mdr.Read
                            LiTally = New ListViewItem
                            LiTally.Checked = False

                            ' A DBNull value gives empty text, and VB treats "" as equal to
                            ' Nothing, so such cells show a single space. An outer SUM with no
                            ' GROUP BY still returns one row when nothing matches, so an empty
                            ' range shows one row of five blanks.
                            For i = 0 To mdr.FieldCount - 1
                                If mdr(i).ToString <> Nothing Then
                                    LiTally.SubItems.Add(mdr(i))
                                Else
                                    LiTally.SubItems.Add(" ")
                                End If
                            Next

                            lsvtally.Items.Add(LiTally)
                            total = total + 1
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' On failure the message and stack trace are shown, and the list keeps any headers
            ' already added.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fills lsvinbox the same way as the tally. The blank leading header lines the seven query
    ''' columns (channel, date, five statuses) up under the next seven headers.
    ''' </summary>
    Private Sub ReadFolder()
        Try
            first = True
            Dim total = 0
            lsvinbox.View = View.Details
            lsvinbox.Clear()
            CreateColumn("", 6)
            CreateColumn("Channel", 70)
            CreateColumn("Date", 100)
            CreateColumn("Pending", 100)
            CreateColumn("InProcess", 100)
            CreateColumn("Timeout", 100)
            CreateColumn("Success", 100)
            CreateColumn("Failed", 100)
            Using mconn As New MySqlConnection(ConStr)
                Using mcmd As New MySqlCommand(query, mconn)
                    mcmd.CommandTimeout = 14400
                    mcmd.Parameters.AddWithValue("@uname", searchuname)
                    mconn.Open()
                    Using mdr As MySqlDataReader = mcmd.ExecuteReader
                        While mdr.Read
                            li = New ListViewItem
                            li.Checked = False

                            For i = 0 To mdr.FieldCount - 1
                                If mdr(i).ToString <> Nothing Then
                                    li.SubItems.Add(mdr(i))
                                Else
                                    li.SubItems.Add(" ")
                                End If
                            Next

                            lsvinbox.Items.Add(li)
                            total = total + 1
                        End While
                    End Using
                End Using
            End Using
            ' Counts rows read, meaning channel-day groups. The label is skipped if the query
            ' throws first.
            lblRecords.Text = total & " Record(s)"
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub
 
    ''' <summary>
    ''' Opens the search panel with cleared inputs only when it is hidden. A click while it is
    ''' visible does nothing.
    ''' </summary>
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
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

    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        Dim dtchk As Date
        ' Both boxes must be filled and must parse as dates. dtchk only receives the parse result
        ' and is not used afterwards.
        If txtdtfrom.Text = "" Or txtdtto.Text = "" OrElse Not Date.TryParse(txtdtfrom.Text, dtchk) OrElse Not Date.TryParse(txtdtto.Text, dtchk) Then
            MsgBox("Enter Date to Search.", , "Enter Details")
        Else
            flag = False
            ' BETWEEN includes both ends, and yyyy-MM-dd strings sort in the same order as the
            ' dates. Entering the same date in both boxes therefore gives that single day.
            query = "SELECT channel, DATE_FORMAT(CURTIME, '%Y-%m-%d') AS DATE," & _
           "SUM(IF(STATUS='Pending',Amount ,0)) AS Pending," & _
           "SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess," & _
           "SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout," & _
           "SUM(IF(STATUS='Success',Amount ,0)) AS Success," & _
           "SUM(IF(STATUS='Failed',Amount ,0)) AS Failed " & _
           "FROM rechargetable " & _
           "WHERE DATE_FORMAT(CurTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "

            ' Neither string is closed yet: the optional user filter must be appended before the
            ' GROUP BY, and before the closing parenthesis of t.
            LiQueryTally = "SELECT SUM(t.Pending),SUM(t.InProcess),SUM(t.Timeout),SUM(t.Success),SUM(t.Failed) FROM(" & _
            "SELECT channel," & _
            "SUM(IF(STATUS='Pending',Amount ,0)) AS Pending," & _
            "SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess," & _
            "SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout," & _
            "SUM(IF(STATUS='Success',Amount ,0)) AS Success," & _
            "SUM(IF(STATUS='Failed',Amount ,0)) AS Failed " & _
            "FROM rechargetable " & _
            "WHERE DATE_FORMAT(CurTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "

            ' The user name goes in as the @uname parameter rather than into the SQL text.
            ' searchuname keeps it for later exports.
            If txtuname.Text <> "" Then
                searchuname = txtuname.Text
                query = query + " and Username = @uname "
                LiQueryTally = LiQueryTally + "and UserName=@uname "
            End If

            ' Added last so it follows any user filter. For the tally it also closes the derived
            ' table and names it t.
            query = query + "group by Channel,DATE_FORMAT(curtime, '%Y-%m-%d')"
            LiQueryTally = LiQueryTally + "group by Channel,DATE_FORMAT(curtime, '%Y-%m-%d'))as t"

            ' SrchClear resets only the inputs. The query fields keep the search, so a later
            ' export writes the same rows.
            ReadFolder()
            ReadFolderLsvTally()
            SrchClear()
            Panel1.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Resets both pickers to now, empties the three text boxes and puts focus on the start-date
    ''' box. The panel stays open.
    ''' </summary>
    Public Sub SrchClear()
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
    ''' The chosen extension decides the format: xls or xlsx go to Excel, txt or csv go to plain
    ''' comma-separated text. Anything else is rejected.
    ''' </summary>
    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            ' FileName was set to "" just before, so a cancelled dialog leaves str empty and
            ' nothing is written.
            SaveFileDialog1.ShowDialog()

            str = SaveFileDialog1.FileName
            ' filename keeps the path because str is reused later as the row buffer in WriteText.
            filename = str

            If str <> "" Then
                Try
                    ' The extension is the lowercased text after the last dot. With no dot,
                    ' LastIndexOf returns -1 and the whole name is compared, so "report.CSV" gives
                    ' csv and "report" is invalid. ext is stored only for WriteExcel's choice of
                    ' template.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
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
                    MsgBox(ex.ToString & vbCrLf & ex.Message)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Runs the query again instead of reading the list view. It writes a header line and then one
    ''' comma-joined line per row, in the same layout for .txt and .csv.
    ''' </summary>
    Private Sub WriteText()
        Using objWriter As New System.IO.StreamWriter(filename)
        objWriter.WriteLine("Channel,Date,Pending,InProcess,Timeout,Success,Failed")
        Using mconn As New MySqlConnection(ConStr)
            Using mcmd As New MySqlCommand(query, mconn)
                mcmd.CommandTimeout = 14400
                mcmd.Parameters.AddWithValue("@uname", searchuname)
                mconn.Open()
                Using mdr As MySqlDataReader = mcmd.ExecuteReader
                    While mdr.Read
                        ' A DBNull field becomes an empty string, so its cell stays empty between
                        ' commas.
                        For i = 0 To mdr.FieldCount - 1
                            If mdr(i).ToString <> Nothing Then
                                a(i) = CStr(mdr(i))
                            Else
                                a(i) = ""
                            End If
                        Next
                        ' Joins a(0) through a(FieldCount-1). A seven-field row writes six commas.
                        str = a(0)
                        For i = 1 To mdr.FieldCount - 1
                            str = str & "," & a(i)
                        Next
                        objWriter.WriteLine(str)

                    End While
                End Using
            End Using
        End Using
        objWriter.Close()
        End Using
        MsgBox("Export Completed")
    End Sub
    ''' <summary>
    ''' Copies the template that matches ext onto the chosen path and opens the copy through Excel
    ''' interop. It then writes fields 0 to 6 of each row into columns A to G, starting at row 2 and
    ''' leaving row 1 as the template has it. The third row read goes into A4:G4.
    ''' </summary>
    Private Sub WriteExcel()
        Dim appExcel As New Microsoft.Office.Interop.Excel.Application
        Dim pat As String
        Dim oFile As System.IO.FileInfo
        Dim ofilepath As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Try
            pat = Replace(Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)
            If ext = "xlsx" Then
                pat = AppPath & "\Excel\DummyDailyUsageDateWise.xlsx"
            Else
                pat = AppPath & "\Excel\DummyDailyUsageDateWise.xls"
            End If
            oFile = New System.IO.FileInfo(pat)
            ' Passing True overwrites an existing file at the chosen path.
            oFile.CopyTo(filename, True)
            ofilepath = appExcel.Workbooks.Open(filename)
            oSheet = ofilepath.ActiveSheet

            If query <> "" Then
                k = 2
                Using mconn As New MySqlConnection(ConStr)
                    Using mcmd As New MySqlCommand(query, mconn)
                        mcmd.CommandTimeout = 14400
                        mcmd.Parameters.AddWithValue("@uname", searchuname)
                        mconn.Open()

                        Using mdr As MySqlDataReader = mcmd.ExecuteReader
                            While mdr.Read
                                ' Chr(Asc("A") + n) gives the column letter. This works only up to
                                ' Z, which is enough for seven columns.
                                j = Asc("A")
                                For i = 0 To 6
                                    oSheet.Range(Chr(j) & k).Value = mdr(i)
                                    j = j + 1
                                Next
                                k = k + 1

                            End While
                        End Using
                    End Using
                End Using

                ' Saves and quits Excel, then drops the references and forces a collection so the
                ' runtime releases the COM objects.
                ofilepath.Save()
                ofilepath.Close()
                appExcel.Quit()
                oSheet = Nothing
                ofilepath = Nothing
                appExcel = Nothing
                MsgBox("Export Completed")
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Else
                MsgBox("No Data To Export")
                ' Closes the copied workbook without saving before quitting Excel.
                ofilepath.Close(False)
                appExcel.Quit()
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Re-runs the load handler, which restores today's queries and refreshes both lists.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        frmDailyUsageDateWise_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Copies the picker's displayed text into the box that cmdsearch later parses.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub


    Private Sub cmdclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
