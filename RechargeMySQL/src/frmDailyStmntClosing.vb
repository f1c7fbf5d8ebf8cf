' Shows a daily balance statement for a recharge ledger and checks it against recharge status
' totals. A search from a chosen date through today builds four MySQL queries and fills four list
' views in turn: per-day balances, ledger totals, per-channel status amounts and status totals.
' The ledger queries read the table named in Switch, and the status queries read rechargetable.
' The readers leave their last row in the shared fields li1 and liDU, which Highlight then
' compares, so the readers must run before Highlight. The switch button chooses the live or
' archived ledger table for the next search.
Imports MySql.Data.MySqlClient
Public Class frmDailyStmntClosing
    Private str, filename, pname As String
    Private query, expquery As String
    Private AmntQuery As String
    Private DuQuery As String
    Private DuQueryTally As String
    ''' <summary>
    ''' Holds a table name that is concatenated straight into the FROM clause of query and
    ''' AmntQuery. Load sets it to the live table and btnSwitch toggles it.
    ''' </summary>
    Private Switch As String
    Private files As String()
    Private a(9) As String
    Private fls(50) As String
    Private mobile, mes, strdttime, strdttime1, ext As String
    Private f As IO.FileInfo
    Private sr As IO.StreamReader
    Private i, j, k, l, count, no As Integer
    Private RechargeAmnt, RechargeRefund, RechargeSuccess As Integer
    Private col As ColumnHeader
    ''' <summary>
    ''' li1 and liDU outlive the reader methods. After a read, each holds the last row added, and
    ''' Highlight reads its figures from them.
    ''' </summary>
    Private li, li1, liDU As ListViewItem
    Private first, flag, SwitchFlag As Boolean
    Private proc As Process

    Private Sub frmDailyStmntClosing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SwitchFlag = False
        Switch = "dailystatement"
        ' Groups ledger rows by calendar day. GROUP_CONCAT ordered by DATE joins every
        ' OpeningBalance of the day, and SUBSTRING_INDEX(..., ',', 1) keeps the part before the
        ' first comma. That gives the earliest opening balance, while the DESC ordering gives the
        ' latest closing balance. Each conditional SUM adds Amnt only for one TransType and TYPE
        ' pair, such as Dr and Recharge. The date range here covers today only.
        query = "SELECT DATE_FORMAT(DATE, '%Y-%m-%d') AS DateWise,SUBSTRING_INDEX(GROUP_CONCAT(CAST(OpeningBalance AS CHAR) ORDER BY DATE), ',', 1 ) AS OpenBalance," _
        & "SUM(IF(TransType='Dr' AND TYPE='Recharge' ,Amnt,0)) AS 'Recharge(-)',SUM(IF(TransType='Cr' AND TYPE='Balance',Amnt,0)) AS 'PayMent(+)' ," _
        & "SUM(IF(TransType='Dr' AND TYPE='Balance',Amnt,0)) AS 'Payment(-)',SUM(IF(TransType='Cr' AND TYPE='Revert',Amnt,0)) AS 'Revert(+)'," _
        & "SUM(IF(TransType='Dr' AND TYPE='Revert',Amnt,0 )) AS 'Revert(-)', SUM(IF(TransType='Cr' AND TYPE='Refund',Amnt,0 )) AS 'Refund(+)', SUM(IF(TransType='Dr' AND TYPE='Refund',Amnt,0)) AS 'Refund(-)', " _
        & "SUBSTRING_INDEX(GROUP_CONCAT(CAST(ClosingBalance AS CHAR) ORDER BY DATE DESC), ',', 1 ) AS CloseBalance " _
        & "FROM " & Switch & " WHERE NAME='' and DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Now.Date.ToString("yyyy-MM-dd") & "' AND  '" & Now.Date.ToString("yyyy-MM-dd") & "' GROUP BY DATE_FORMAT(DATE, '%Y-%m-%d')"
        query += " order by DATE_FORMAT(Date, '%Y-%m-%d') desc"
        ' Panel1 holds the date inputs for a search and stays hidden until serachtool is clicked.
        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Adds one left-aligned header to lsvinbox. CreateColumn1, CreateDU and CreateTallyDU do the
    ''' same for the other list views. All of them reuse the col field.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub

    Private Sub CreateColumn1(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvtally.Columns.Add(col)
    End Sub

    Private Sub ReadFolder()
        Try
            first = True
            Dim x = 0
            lsvinbox.View = View.Details
            ' ListView.Clear removes the columns as well as the items, so the headers are rebuilt
            ' on every run.
            lsvinbox.Clear()
            ' The 5-pixel blank column matches the item's own text, which fills column 0.
            ' SubItems.Add appends after it, so reader field i lands in SubItems(i + 1); for
            ' example, DateWise lands in SubItems(1).
            CreateColumn("", 5)
            CreateColumn("Date", 90)
            CreateColumn("Opening Balance", 90)
            CreateColumn("ReCharge(-)", 90)
            CreateColumn("PaymentIn(+)", 90)
            CreateColumn("PaymentOut(-)", 90)
            CreateColumn("RevertIn(+)", 90)
            CreateColumn("RevertOut(-)", 90)
            CreateColumn("RefundIn(+)", 90)
            CreateColumn("RefundOut(-)", 90)
            CreateColumn("Closing Balance", 90)

            Using conn As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, conn)
                    ' 14400 seconds is four hours, which allows long aggregate scans over large
                    ' tables.
                    cmd.CommandTimeout = 14400
                    conn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader()
                        While dr.Read()
                            li = New ListViewItem()
                            li.Checked = False
                            For i = 0 To dr.FieldCount - 1
                                ' Comparing a String with Nothing in VB treats Nothing as an empty
                                ' string, so this test passes only for non-empty text. A SQL NULL
                                ' converts to an empty string, so it is shown as a single space,
                                ' the placeholder that Highlight checks for.
                                If dr(i).ToString() <> Nothing Then
                                    li.SubItems.Add(dr(i))


                                Else
                                    li.SubItems.Add(" ")
                                End If

                            Next i
                            lsvinbox.Items.Add(li)
                            x += 1
                        End While
                    End Using
                End Using
            End Using


            ' x counts the rows added, which is one per day in the range.
            lblRecords.Text = x & " Record(s)"

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' AmntQuery yields one row, so li1 ends up holding it. SubItems(1) is Recharge_M, 2 is
    ''' Payment_P, 3 is Payment_M, 4 is Revert_P, 5 is Revert_M, 6 is Refund_P and 7 is Refund_M.
    ''' </summary>
    Private Sub ReadFolder1()
        Try
            first = True
            Dim x = 0
            lsvtally.View = View.Details
            lsvtally.Clear()
            CreateColumn1("", 5)
            CreateColumn1("ReCharge(-)", 90)
            CreateColumn1("PaymentIn(+)", 90)
            CreateColumn1("PaymentOut(-)", 90)
            CreateColumn1("RevertIn(+)", 90)
            CreateColumn1("RevertOut(-)", 90)
            CreateColumn1("RefundIn(+)", 90)
            CreateColumn1("RefundOut(-)", 90)

            Using conn As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(AmntQuery, conn)
                    cmd.CommandTimeout = 14400
                    conn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader()
                        While dr.Read()
                            li1 = New ListViewItem()
                            li1.Checked = False
                            For i = 0 To dr.FieldCount - 1
                                If dr(i).ToString() <> Nothing Then
                                    li1.SubItems.Add(dr(i))
                                Else
                                    li1.SubItems.Add(" ")
                                End If

                            Next i
                            lsvtally.Items.Add(li1)
                            x += 1
                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fills one row per channel. liDU is left holding the last channel's row, which the search
    ''' then replaces with the tally row.
    ''' </summary>
    Private Sub ReadFolderDailyUsage()
        Try
            first = True
            Dim x = 0
            lsvDU.View = View.Details
            lsvDU.Clear()
            CreateDU("", 5)
            CreateDU("Channel", 130)
            CreateDU("Pending", 130)
            CreateDU("InProcess", 130)
            CreateDU("Timeout", 130)
            CreateDU("Success", 130)
            CreateDU("Failed", 130)

            Using conn As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(DuQuery, conn)
                    cmd.CommandTimeout = 14400
                    conn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader()
                        While dr.Read()
                            liDU = New ListViewItem()
                            liDU.Checked = False
                            For i = 0 To dr.FieldCount - 1
                                If dr(i).ToString() <> Nothing Then
                                    liDU.SubItems.Add(dr(i))
                                Else
                                    liDU.SubItems.Add(" ")
                                End If

                            Next i
                            lsvDU.Items.Add(liDU)
                            x += 1
                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub



    Private Sub CreateDU(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvDU.Columns.Add(col)
    End Sub

    ''' <summary>
    ''' The tally row's SubItems are 1 Pending, 2 InProcess, 3 Timeout, 4 Success and 5 Failed.
    ''' Highlight reads index 4 from this row.
    ''' </summary>
    Private Sub ReadFolderDailyUsageTally()
        Try
            first = True
            Dim x = 0
            lsvtallyDU.View = View.Details
            lsvtallyDU.Clear()
            CreateTallyDU("", 5)
            CreateTallyDU("Pending", 130)
            CreateTallyDU("InProcess", 130)
            CreateTallyDU("Timeout", 130)
            CreateTallyDU("Success", 130)
            CreateTallyDU("Failed", 130)

            Using conn As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(DuQueryTally, conn)
                    cmd.CommandTimeout = 14400
                    conn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader()
                        While dr.Read()
                            liDU = New ListViewItem()
                            liDU.Checked = False
                            For i = 0 To dr.FieldCount - 1
                                If dr(i).ToString() <> Nothing Then
                                    liDU.SubItems.Add(dr(i))

                                Else
                                    liDU.SubItems.Add(" ")
                                End If

                            Next i
                            lsvtallyDU.Items.Add(liDU)
                            x += 1
                        End While
                    End Using
                End Using
            End Using


        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub CreateTallyDU(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvtallyDU.Columns.Add(col)
    End Sub

    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        ' Runs only while the panel is hidden, so a second click does not wipe a date already
        ' typed.
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            txtdtfrom.Clear()
            txtdtfrom.Focus()
            Panel1.Show()
        End If
    End Sub
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        Dim fromDate As Date
        ' An empty date and an unparsable date each stop the search with a message, and no query
        ' is rebuilt.
        If txtdtfrom.Text = "" Then
            MsgBox("Enter Date to Search.", , "Enter Details")
        ElseIf Not Date.TryParse(txtdtfrom.Text, fromDate) Then
            MsgBox("Enter a valid Date to Search.", , "Enter Details")
        Else
            flag = False
            ' Matches the query built at load, but with no NAME filter and a range from the
            ' entered date through today. Both bounds are 'yyyy-MM-dd' strings, which sort like
            ' dates, so BETWEEN includes both end days.
            query = "SELECT DATE_FORMAT(DATE, '%Y-%m-%d') AS DateWise,SUBSTRING_INDEX(GROUP_CONCAT(CAST(OpeningBalance AS CHAR) ORDER BY DATE), ',', 1 ) AS OpenBalance," _
            & "SUM(IF(TransType='Dr' AND TYPE='Recharge' ,Amnt,0)) AS 'Recharge(-)',SUM(IF(TransType='Cr' AND TYPE='Balance',Amnt,0)) AS 'PayMent(+)' ," _
            & "SUM(IF(TransType='Dr' AND TYPE='Balance',Amnt,0)) AS 'Payment(-)',SUM(IF(TransType='Cr' AND TYPE='Revert',Amnt,0)) AS 'Revert(+)'," _
            & "SUM(IF(TransType='Dr' AND TYPE='Revert',Amnt,0 )) AS 'Revert(-)', SUM(IF(TransType='Cr' AND TYPE='Refund',Amnt,0 )) AS 'Refund(+)', SUM(IF(TransType='Dr' AND TYPE='Refund',Amnt,0)) AS 'Refund(-)', " _
            & "SUBSTRING_INDEX(GROUP_CONCAT(CAST(ClosingBalance AS CHAR) ORDER BY DATE DESC), ',', 1 ) AS CloseBalance " _
            & "FROM " & Switch & " WHERE DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Now.Date.ToString("yyyy-MM-dd") & "' GROUP BY DATE_FORMAT(DATE, '%Y-%m-%d')"
            query += " order by DATE_FORMAT(Date, '%Y-%m-%d') desc"

            ' The inner select makes one row of sums per day, and the outer select adds those rows
            ' together. The outer aggregate has no GROUP BY, so a range with no ledger rows still
            ' returns one row, holding NULL sums that display as blanks.
            AmntQuery = "SELECT SUM(t.Rechargem) AS Recharge_M, SUM(t.PayMentp) AS Payment_P,SUM(t.Paymentm) AS Payment_M,SUM(t.Revertp) AS Revert_P,SUM(t.Revertm) AS Revert_M, SUM(t.Refundp) AS Refund_P ,SUM(t.Refundm) AS Refund_M FROM (SELECT  SUM(IF(TransType='Dr' AND TYPE='Recharge' ,Amnt,0)) AS 'Rechargem',SUM(IF(TransType='Cr' AND TYPE='Balance',Amnt,0)) AS 'PayMentp'," _
            & "SUM(IF(TransType='Dr' AND TYPE='Balance',Amnt,0)) AS 'Paymentm',SUM(IF(TransType='Cr' AND TYPE='Revert',Amnt,0)) AS 'Revertp'," _
            & "SUM(IF(TransType='Dr' AND TYPE='Revert',Amnt,0 )) AS 'Revertm', SUM(IF(TransType='Cr' AND TYPE='Refund',Amnt,0 )) AS 'Refundp',SUM(IF(TransType='Dr' AND TYPE='Refund',Amnt,0)) AS 'Refundm'  " _
            & "FROM " & Switch & " WHERE DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Now.Date.ToString("yyyy-MM-dd") & "' GROUP BY DATE_FORMAT(DATE, '%Y-%m-%d'))AS t"

            ' Adds Amount per channel, split by STATUS. The date range is taken from the CURTIME
            ' column of rechargetable.
            DuQuery = "SELECT channel,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess" _
                          & ",SUM(IF(STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF(STATUS='Success',Amount ,0)) AS Success" _
                          & ",SUM(IF(STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND '" & Now.Date.ToString("yyyy-MM-dd") & "' GROUP BY Channel"

            ' This always returns one row, like AmntQuery. Like DuQuery, it covers the same dates as
            ' query and AmntQuery, from the From date through today.
            DuQueryTally = "SELECT SUM(t.Pending),SUM(t.InProcess),SUM(t.Timeout),SUM(t.Success),SUM(t.Failed) FROM (SELECT channel,SUM(IF(STATUS='Pending',Amount ,0)) AS Pending,SUM(IF(STATUS='InProcess',Amount ,0)) AS InProcess" _
                          & ",SUM(IF (STATUS='Timeout',Amount ,0)) AS Timeout,SUM(IF (STATUS='Success',Amount ,0)) AS Success" _
                          & ",SUM(IF (STATUS='Failed',Amount ,0)) AS Failed FROM rechargetable WHERE DATE_FORMAT(CURTIME, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND '" & Now.Date.ToString("yyyy-MM-dd") & "' GROUP BY Channel)as t"

            ' li1 is reset before ReadFolder1, so a read that fails before any row leaves it as
            ' Nothing and Highlight blanks its label. liDU is reset between the per-channel read
            ' and the tally read for the same reason, so Highlight does not compare against a
            ' single channel's row.
            ReadFolder()
            li1 = Nothing
            ReadFolder1()
            ReadFolderDailyUsage()
            liDU = Nothing
            ReadFolderDailyUsageTally()
            ' The queries are already built by this point, so the date box can be cleared for the
            ' next search.
            SrchClear()
            Highlight()
            Panel1.Hide()
        End If
    End Sub
    Public Sub SrchClear()
        dtpfrom.Value = Now
        txtdtfrom.Clear()
        txtdtfrom.Focus()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panel1.Visible = False
    End Sub

    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        ' The search reads only the text box, so the picker's choice is copied there. The text
        ' must then pass Date.TryParse.
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    ''' <summary>
    ''' Compares the ledger's recharge debits, less refund credits, with the total Success amount
    ''' from rechargetable, and shows the difference in lbltalllybal.
    ''' </summary>
    Private Sub Highlight()
        Dim Dstex As Integer
        Dim SuccessAmnt As Integer

        ' Either field is Nothing when its read failed before reaching a row. In that case the
        ' label is blanked and nothing is compared.
        If li1 Is Nothing OrElse liDU Is Nothing Then
            lbltalllybal.Text = ""
            Exit Sub
        End If

        If li1.SubItems(1).Text = " " Then
            RechargeAmnt = 0
        Else
            ' The text is converted to Integer implicitly. A fractional sum is rounded to an
            ' integer, with halves going to the even number, so "12.5" becomes 12.
            RechargeAmnt = li1.SubItems(1).Text
        End If

        If li1.SubItems(6).Text = " " Then
            RechargeRefund = 0
        Else
            ' Index 6 is Refund_P, the total of Cr Refund amounts, which are refunds credited back
            ' to the ledger.
            RechargeRefund = li1.SubItems(6).Text
        End If

        SuccessAmnt = RechargeAmnt - RechargeRefund

        If liDU.SubItems(4).Text = " " Then
            Dstex = 0
        Else
            ' Index 4 is the Success total when liDU holds the tally row. On a per-channel row,
            ' index 4 would be Timeout instead.
            Dstex = liDU.SubItems(4).Text
        End If

        ' For example, Recharge(-) of 1000 and Refund(+) of 150 give 850. If Success is 800, the
        ' label shows 50 in Firebrick; an exact match shows 0 in black.
        If Not SuccessAmnt = Dstex Then
            Dim sbly As Integer = SuccessAmnt - Dstex
            lbltalllybal.Text = sbly
            lbltalllybal.ForeColor = Color.Firebrick
        Else
            lbltalllybal.Text = "0"
            lbltalllybal.ForeColor = Color.Black
        End If
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        ' The button text names the table it would switch to. The change reaches only the queries
        ' rebuilt by the next search, and the lists already on screen are not refreshed.
        If SwitchFlag = False Then
            btnSwitch.Text = "Switch to Live"
            btnSwitch.ForeColor = Color.Black
            Switch = "archived_dailystatement"
            SwitchFlag = True
        Else
            SwitchFlag = False
            btnSwitch.ForeColor = Color.Maroon
            btnSwitch.Text = "Switch to Archived"
            Switch = "dailystatement"
        End If
    End Sub
End Class
