' Lets a user pick a service and a date range, then finds received messages from that service's
' sender numbers that contain its configured phrases, and pulls amount and commission figures out
' of each message using regexes built from the service's grammar. cmdsearch_Click builds the SQL
' into the shared query field. ShowGrid runs that SQL, calls ChckAmount for every row to fill the
' grid, totals the columns and compares the commission with the successful recharge total for the
' same service and dates. The export handler stores the chosen path in the shared filename field
' before WriteText reads the grid into a comma-separated file.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Public Class frmR_Offer_Calculation
    ''' <summary>
    ''' Form-level state shared between handlers: query is written by cmdsearch_Click and read by
    ''' ShowGrid, filename is written by exporttool_Click and read by WriteText and WriteExcel, and
    ''' ext (only reset here) picks WriteExcel's template.
    ''' </summary>
    Dim query, filename, str, ext As String


    Private Sub frmR_Offer_Calculation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        query = ""
        filename = ""
        str = ""
        ext = ""
        ' Both pickers start at today; the text boxes mirror them, and every query later parses
        ' those text boxes with Convert.ToDateTime.
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Text = dtpfrom.Text
        txtdtto.Text = dtpto.Text
        getServices()
    End Sub

    ''' <summary>
    ''' Gathers service names from GlobalService into a list first, so the combo receives them in
    ''' one AddRange; on error the combo stays cleared and a message is shown.
    ''' </summary>
    Private Sub getServices()
        Try
            Dim lst As New List(Of String)
            cmbservice.Items.Clear()
            Using sqlconn As New MySqlConnection(ConStr)
                Using myCMD As New MySqlCommand("select service from GlobalService order by service", sqlconn)
                    myCMD.CommandTimeout = 14400
                    sqlconn.Open()
                    Using DR As MySqlDataReader = myCMD.ExecuteReader
                        While DR.Read
                            lst.Add(DR.Item("service").ToString())
                        End While
                    End Using
                End Using
            End Using
            cmbservice.Items.AddRange(lst.ToArray)
        Catch ex As Exception
            MsgBox("Error at GetService" + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' The text box is refreshed only when the calendar drop-down closes.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub
    Private Sub ShowGrid()
        Dim res As Boolean = False
        Dim rowind As Integer = 0
        Dim fstrowIndx As Integer = 0
        Dim laindex As Integer
        Dim tot As Integer = 0
        Dim Total_amount As Integer = 0
        Dim Commision As Decimal = 0
        lblPer.Text = ""
        Try
            ' Clearing first keeps rows from an earlier search out of the totals.
            dgOffer.Rows.Clear()
            Using sqcn As New MySqlConnection(ConStr)
                Using sqlcmd As New MySqlCommand(query, sqcn)
                    sqlcmd.CommandTimeout = 14400
                    sqcn.Open()
                    Using sRD As MySqlDataReader = sqlcmd.ExecuteReader
                        While (sRD.Read)
                            rowind = dgOffer.Rows.Add
                            res = True
                            dgOffer.Rows(rowind).Cells(0).Value = sRD("CreatedDtTime").ToString
                            dgOffer.Rows(rowind).Cells(1).Value = sRD("message").ToString
                            ' ChckAmount returns "" when nothing matches, otherwise " amt baldot
                            ' baldot1" with a leading space, so after Split ary(0) is empty.
                            ' Example: amt 100, baldot 2.5, baldot1 missing gives " 100 2.5 ",
                            ' i.e. {"", "100", "2.5", ""}.
                            Dim str As Object = ChckAmount(sRD("message").ToString)
                            If str = "" Then
                                dgOffer.Rows(rowind).Cells(2).Value = "0"
                                dgOffer.Rows(rowind).Cells(3).Value = "0"
                            Else
                                Dim ary As String() = str.ToString.Split(" ")
                                ' Missing captures become 0 so the amount and commission cells
                                ' never hold an empty string.
                                If ary(1) = "" Then
                                    ary(1) = 0
                                End If
                                If ary(2) = "" Then
                                    ary(2) = 0
                                End If

                                ' When a second commission figure was captured it is added to the
                                ' first with invariant culture, so "." is the decimal mark; "2.5"
                                ' and "1.5" give 4.0.
                                If ary(3) <> "" Then
                                    Dim tot1 As Decimal = 0
                                    tot1 = Convert.ToDecimal(ary(2), Globalization.CultureInfo.InvariantCulture) + Convert.ToDecimal(ary(3), Globalization.CultureInfo.InvariantCulture)
                                    ary(2) = tot1.ToString()
                                End If
                                dgOffer.Rows(rowind).Cells(2).Value = ary(1).ToString
                                dgOffer.Rows(rowind).Cells(3).Value = ary(2).ToString
                            End If
                        End While
                    End Using
                End Using
            End Using
            If res = True Then

                ' The loops stop at Count - 2, treating the grid's final row as its empty
                ' new-entry row; the export's check for a count of 1 relies on the same
                ' assumption.
                laindex = dgOffer.Rows.Count

                If laindex > 1 Then
                    For rowind = 0 To laindex - 2
                        ' Cells equal to "0" are skipped; the rest are converted implicitly, into
                        ' an Integer for amounts and a Decimal for commission.
                        If dgOffer.Rows(rowind).Cells(2).Value <> "0" Then
                            Total_amount += dgOffer.Rows(rowind).Cells(2).Value
                        End If
                        If dgOffer.Rows(rowind).Cells(3).Value <> "0" Then
                            Commision += dgOffer.Rows(rowind).Cells(3).Value
                        End If
                    Next
                End If
                ' Sums successful recharges for the same service and inclusive date range,
                ' comparing the yyyy-MM-dd text of curtime with the picked dates; the service is
                ' passed as a parameter.
                Using sqcn As New MySqlConnection(ConStr)
                    Using sqlcmd As New MySqlCommand("select Sum(amount) As 'Amount' from rechargetable " & _
                                                     " where  DATE_FORMAT(curtime, '%Y-%m-%d') " & _
                                                     "BETWEEN  '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' and Status = 'Success' and service=@service " & _
                                                     "order by autono desc", sqcn)
                        sqlcmd.Parameters.AddWithValue("@service", cmbservice.Text)
                        sqlcmd.CommandTimeout = 14400
                        sqcn.Open()
                        Using sRD As MySqlDataReader = sqlcmd.ExecuteReader
                            If sRD.Read Then
                                Dim str As String = sRD("Amount").ToString
                                ' SUM over no matching rows returns NULL, whose ToString is "", so
                                ' the total falls back to 0.
                                If str = "" Then
                                    tot = 0
                                Else
                                    tot = CInt(str)
                                End If

                            End If
                        End Using
                    End Using
                End Using
                lblTotal.Text = tot
                ' Skipping a zero total avoids dividing by zero; commission 25 against a total of
                ' 1000 shows 2.5.
                If tot <> 0 Then
                    lblPer.Text = (Commision / tot) * 100
                End If

                ' Long decimal results are cut, not rounded, to five characters: "2.3456789"
                ' becomes "2.345".
                If lblPer.Text.Contains(".") And lblPer.Text.Length > 7 Then
                    lblPer.Text = lblPer.Text.Substring(0, 5)
                End If


            End If
            ' The percent sign is appended even when no rows were found, leaving the label as "
            ' %".
            lblPer.Text = lblPer.Text & " %"
            lblAmnt.Text = Total_amount.ToString
            lblComm.Text = Commision.ToString

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        Try
            Dim strphrase As String = ""
            Dim finalstr As String = ""
            Dim senderid As String = ""
            ' Services not present in the lowercase-keyed dictionary produce no search and no
            ' message.
            If Offer_Commission_Dictionary.ContainsKey(LCase(cmbservice.Text)) Then

                Dim objOffer_Commission As New DictOffer_Commission
                Dim ary As String() = Nothing
                objOffer_Commission = Offer_Commission_Dictionary(LCase(cmbservice.Text))
                strphrase = objOffer_Commission.Phrasee
                ' Sender ids are comma-separated; after escaping, each comma becomes "','" so
                ' "111,222" yields IN('111','222').
                senderid = MySqlHelper.EscapeString(objOffer_Commission.SenderIdd).Replace(",", "','")
                ' Phrases separated by "||" split on single "|" into words with empty entries
                ' between them, which are skipped. Each word becomes an ORed LIKE, and the last
                ' three characters "Or " are trimmed: "recharge||offer" gives "message LIKE
                ' '%recharge%' Or message LIKE '%offer%' ".
                If strphrase.Contains("||") Then
                    ary = strphrase.Split("|")
                    For Each word In ary
                        If word <> "" Then
                            finalstr = finalstr & "message LIKE '%" & MySqlHelper.EscapeString(word) & "%' Or "
                        End If
                    Next
                    finalstr = finalstr.ToString.Substring(0, finalstr.Length - 3)
                Else
                    finalstr = "message LIKE '%" & MySqlHelper.EscapeString(strphrase) & "%'"
                End If
                query = "SELECT CreatedDtTime,message FROM received WHERE DATE_FORMAT(CreatedDtTime, '%Y-%m-%d') " & _
                         " BETWEEN  '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' AND mobileno IN('" & senderid & "') AND (" & finalstr & ") ORDER BY  CreatedDtTime DESC"
                ' ShowGrid reads the query field, so it must be assigned before this call.
                ShowGrid()

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Tries each "|"-separated grammar alternative of the selected service in order and returns
    ''' the captures of the first that matches, or "" if none match or the service is unknown.
    ''' </summary>
    Public Function ChckAmount(ByVal inboxmsg As String)
        Dim ary As String() = Nothing
        Dim opamnt As String = ""
        Dim grammarr As String = ""
        Dim regch As Regex
        Dim regMatch As Match
        If Offer_Commission_Dictionary.ContainsKey(LCase(cmbservice.Text)) Then
            Dim objOffer_Commission As New DictOffer_Commission
            objOffer_Commission = Offer_Commission_Dictionary(LCase(cmbservice.Text))
            grammarr = objOffer_Commission.Grammarr
            ary = grammarr.Split("|")
            For Each str As String In ary
                grammarr = ""
                ' Commas and parentheses are stripped from both the template and the message so
                ' they line up, and so the only groups in the final pattern are the named ones
                ' inserted next.
                str = str.Replace(",", "").Replace("(", "").Replace(")", "")
                ' Placeholders become regex groups: amt, bal and mobileno take digits only, while
                ' baldot and baldot1 also accept letters, dashes and dots. "Rs <amt> comm
                ' <baldot>" becomes "Rs (?<amt>\d+) comm (?<baldot>[A-Za-z0-9\-\.]+)".
                grammarr = str.Replace("<mobileno>", "(?<mobileno>\d+)").Replace("<amt>", "(?<amt>\d+)").Replace("<bal>", "(?<bal>\d+)").Replace("<txid>", "(?<txid>[A-Za-z0-9\-\.]+)").Replace("<baldot>", "(?<baldot>[A-Za-z0-9\-\.]+)").Replace("<baldot1>", "(?<baldot1>[A-Za-z0-9\-\.]+)").Replace("<anytext>", "(.*)").Replace("<txidname>", "(?<txidname>[a-zA-Z\s\.\,]+)").Replace("<txidalpha>", "(?<txidalpha>[A-Za-z0-9\-]+)").Replace("<anytextalpha>", "(?<anytextalpha>[A-Za-z0-9\-]+)")
                ' An empty pattern would match every message, so an empty alternative is replaced
                ' with literal text.
                If grammarr = "" Then
                    grammarr = "No Regex Found"
                End If
                regch = New Regex(grammarr, RegexOptions.IgnoreCase)
                regMatch = regch.Match(inboxmsg.Replace(",", "").Replace("(", "").Replace(")", ""))
                If regMatch.Success Then
                    ' Groups that the pattern lacks return "", so the result always keeps the
                    ' three space-separated fields that ShowGrid splits.
                    opamnt = opamnt & " " & regMatch.Groups("amt").Value
                    opamnt = opamnt.ToString & " " & regMatch.Groups("baldot").Value
                    opamnt = opamnt.ToString & " " & regMatch.Groups("baldot1").Value
                    Return opamnt
                End If
            Next
        End If

        Return opamnt


    End Function

    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            Dim rowc As Integer = dgOffer.Rows.Count
            ' A count of 1 means only the new-entry row is present.
            If rowc = 1 Then
                MsgBox("No Data to Export.")
                Exit Sub
            End If
            SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "CSV & Text (*.csv;*.txt)|*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            ' FileName was reset to "" beforehand, so a cancelled dialog leaves it empty and the
            ' export is skipped.
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str
            If str <> "" Then
                Try
                    ' Both .txt and .csv receive the same comma-separated content from WriteText.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        WriteText()
                        MsgBox("Export Completed")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        WriteText()
                        MsgBox("Export Completed")
                    Else
                        MsgBox("Invalid File Type", 0, "Invalid Type")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString + vbNewLine + ex.Message)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + ex.StackTrace, 0, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Writes a header and then one line per grid row; commas inside messages become spaces so each
    ''' line keeps four columns. Errors are rethrown to exporttool_Click, which displays them.
    ''' </summary>
    Private Sub WriteText()
        Dim strLine(21) As String
        Dim str As String
        Dim ind As Integer = 0
        Dim lastindex As Integer
        Try
            ' StreamWriter replaces any existing file at this path.
            Using writ As New StreamWriter(filename)
            writ.WriteLine("Date,Message,Amount,Commission")
            lastindex = dgOffer.Rows.Count
            If lastindex > 1 Then
                For ind = 0 To lastindex - 2
                    str = dgOffer.Rows(ind).Cells(0).Value
                    str = str & "," & dgOffer.Rows(ind).Cells(1).Value.ToString.Replace(",", " ")
                    str = str & "," & dgOffer.Rows(ind).Cells(2).Value
                    str = str & "," & dgOffer.Rows(ind).Cells(3).Value
                    writ.WriteLine(str)
                Next
            End If
            End Using
        Catch ex As Exception
            Throw
        End Try


    End Sub
    ''' <summary>
    ''' Copies a template workbook from the Excel folder next to the startup path (with \bin\debug
    ''' removed), choosing .xlsx or .xls by ext, over the target file, then fills it from the grid.
    ''' </summary>
    Private Sub WriteExcel()
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim source As String
        Dim col As Integer
        Dim toExecel As FileInfo
        Dim intAsc As Integer
        Dim rowcnt As Integer = 0
        Dim maxind As Integer = 0
        Dim lastindex As Integer = 0
        Dim counter As Integer = 0
        Try
            source = Replace(Application.StartupPath, "\bin\debug", "", , , CompareMethod.Text)
            If ext = "xlsx" Then
                source = source & "\Excel\DummyRecharge.xlsx"
            Else
                source = source & "\Excel\DummyRecharge.xls"
            End If
            toExecel = New FileInfo(source)
            toExecel.CopyTo(filename, True)
            Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Open(filename)
            Dim wksht As Microsoft.Office.Interop.Excel.Worksheet = book.ActiveSheet
            ' Writing starts at row 2, leaving the template's first row intact.
            rowcnt = 2
            maxind = dgOffer.Rows.Count
            If maxind > 1 Then
                For counter = 0 To maxind - 2
                    intAsc = 65
                    For col = 0 To 3
                        Dim toWrite As Object = dgOffer.Rows(counter).Cells(col).Value.ToString.Replace(",", " ")
                        ' Chr(65 + col) gives column letters A to D for the four grid cells.
                        wksht.Range(Chr(intAsc) & rowcnt).Value = dgOffer.Rows(counter).Cells(col).Value.ToString.Replace(",", " ")
                        intAsc = intAsc + 1
                    Next
                    rowcnt = rowcnt + 1
                Next
            End If
            book.Save()
            book.Close()
            app.Quit()
            ' References are dropped and a collection is forced so the Excel COM objects can be
            ' released after Quit.
            wksht = Nothing
            book = Nothing
            app = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the message settings form through a shared variable; any error opening it is ignored.
    ''' </summary>
    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        Try
            ObjROffer_MessageSetting = New frmR_Offer_Message_Setting
            ObjROffer_MessageSetting.Show()
        Catch ex As Exception

        End Try
    End Sub
End Class
