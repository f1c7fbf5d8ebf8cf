' Shows per-day account statements from a MySQL table in a list view. Each day lists its opening
' balance, transaction totals by kind, recorded closing balance and a recomputed closing balance,
' and days where the two closing figures differ are coloured. On load it lists today's rows,
' narrowed to one user when a name was passed in through sqlWelmevia. The search panel rebuilds
' the form-level query for one user and date range, and also fills a tally list with totals for
' the range. The SQL text is kept in the query and AmntQuery fields and is read again by the
' display and export routines, so an export re-runs whatever query holds instead of copying the
' list. A toggle picks between the live and archived tables, which changes the table name used the
' next time a query is built.
Imports MySql.Data.MySqlClient
Imports System.Environment
Imports System.IO

Public Class frmDailyStatement
    Dim str As String
    Dim filename As String
    Dim pname As String
    ''' <summary>
    ''' query holds the per-day statement SQL that ReadFolder, ReadFolderNew, ReadFolderLatest,
    ''' WriteText and WriteExcel all execute.
    ''' </summary>
    Dim query, expquery As String
    ''' <summary>
    ''' AmntQuery holds the range-totals SQL for the tally list. It stays empty until a search
    ''' builds it, and ReadFolder1 runs it.
    ''' </summary>
    Dim AmntQuery As String
    ''' <summary>
    ''' Switch is the table name concatenated into every statement query: dailystatement for live
    ''' data, or archived_dailystatement after btnSwitch is toggled.
    ''' </summary>
    Dim Switch As String
    Dim files() As String
    ''' <summary>
    ''' a buffers one exported row; its ten slots, 0 to 9, match the ten columns that query selects.
    ''' </summary>
    Dim a(9) As String
    Dim fls(50) As String
    Dim mobile As String
    Dim mes As String
    Dim strdttime As String
    Dim strdttime1 As String
    Dim ext As String
    Dim f As IO.FileInfo
    Dim sr As StreamReader
    ''' <summary>
    ''' i is the counter for every For i loop in the form, because those loops declare no local
    ''' counter of their own.
    ''' </summary>
    Dim i, j, k, l As Integer
    Dim count As Integer
    Dim no As Integer
    Dim col As ColumnHeader
    ''' <summary>
    ''' li is shared: each list-filling routine builds its current row in it, and Highlight reuses
    ''' it while walking the list.
    ''' </summary>
    Dim li As ListViewItem
    Dim li1 As ListViewItem
    Dim first As Boolean
    ''' <summary>
    ''' In ReadFolderNew, flag chooses whether the per-date balance lookups are limited to the name
    ''' in txtuname.
    ''' </summary>
    Dim flag As Boolean
    Dim SwitchFlag As Boolean
    Dim proc As System.Diagnostics.Process

    Private Sub frmDailyStatement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AmntQuery = ""
        ' Each load starts on the live table.
        Switch = "dailystatement"
        SwitchFlag = False

        ' sqlWelmevia is set outside this form. When it holds a user name, the first load shows
        ' only that user's rows for today.
        If sqlWelmevia <> "" Then
            ' Each output row is one calendar day. GROUP_CONCAT ordered by DATE and cut at the
            ' first comma gives the earliest row's OpeningBalance, and the DESC ordering gives the
            ' latest row's ClosingBalance. Each SUM(IF(...)) totals Amnt for one TransType/TYPE
            ' pair. Both BETWEEN bounds are today, so only today's rows are counted.
            query = "SELECT DATE_FORMAT(DATE, '%Y-%m-%d') AS DateWise,SUBSTRING_INDEX(GROUP_CONCAT(CAST(OpeningBalance AS CHAR) ORDER BY DATE), ',', 1 ) AS OpenBalance,SUM(IF(TransType='Dr' AND TYPE='Recharge' ,Amnt,0)) AS 'Recharge(-)',SUM(IF(TransType='Cr' AND TYPE='Balance',Amnt,0)) AS 'PayMent(+)' ,SUM(IF(TransType='Dr' AND TYPE='Balance',Amnt,0)) AS 'Payment(-)',SUM(IF(TransType='Cr' AND TYPE='Revert',Amnt,0)) AS 'Revert(+)',SUM(IF(TransType='Dr' AND TYPE='Revert',Amnt,0 )) AS 'Revert(-)', SUM(IF(TransType='Cr' AND TYPE='Refund',Amnt,0 )) AS 'Refund(+)', SUM(IF(TransType='Dr' AND TYPE='Refund',Amnt,0)) AS 'Refund(-)', SUBSTRING_INDEX(GROUP_CONCAT(CAST(ClosingBalance AS CHAR) ORDER BY DATE DESC), ',', 1 ) AS CloseBalance FROM " & Switch & " WHERE NAME='" & MySqlHelper.EscapeString(sqlWelmevia) & "' and DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Now.ToString("yyyy-MM-dd") & "' AND  '" & Now.ToString("yyyy-MM-dd") & "' GROUP BY DATE_FORMAT(DATE, '%Y-%m-%d')"
            query &= " order by DATE_FORMAT(Date, '%Y-%m-%d') desc"
            ' It is cleared after use, so a later load falls back to the all-users query unless a
            ' name is set again.
            sqlWelmevia = ""
        Else
            query = "SELECT DATE_FORMAT(DATE, '%Y-%m-%d') AS DateWise,SUBSTRING_INDEX(GROUP_CONCAT(CAST(OpeningBalance AS CHAR) ORDER BY DATE), ',', 1 ) AS OpenBalance,SUM(IF(TransType='Dr' AND TYPE='Recharge' ,Amnt,0)) AS 'Recharge(-)',SUM(IF(TransType='Cr' AND TYPE='Balance',Amnt,0)) AS 'PayMent(+)' ,SUM(IF(TransType='Dr' AND TYPE='Balance',Amnt,0)) AS 'Payment(-)',SUM(IF(TransType='Cr' AND TYPE='Revert',Amnt,0)) AS 'Revert(+)',SUM(IF(TransType='Dr' AND TYPE='Revert',Amnt,0 )) AS 'Revert(-)', SUM(IF(TransType='Cr' AND TYPE='Refund',Amnt,0 )) AS 'Refund(+)', SUM(IF(TransType='Dr' AND TYPE='Refund',Amnt,0)) AS 'Refund(-)', SUBSTRING_INDEX(GROUP_CONCAT(CAST(ClosingBalance AS CHAR) ORDER BY DATE DESC), ',', 1 ) AS CloseBalance FROM " & Switch & " WHERE DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Now.ToString("yyyy-MM-dd") & "' AND  '" & Now.ToString("yyyy-MM-dd") & "' GROUP BY DATE_FORMAT(DATE, '%Y-%m-%d')"
            query &= " order by DATE_FORMAT(Date, '%Y-%m-%d') desc"

        End If


        ' ReadFolder rebuilds the statement list from query. AmntQuery was emptied above, so the
        ' tally list stays empty until a search supplies its SQL.
        ReadFolder()
        If AmntQuery <> "" Then
            ReadFolder1()
        End If
        ' Both panels start hidden; the search tool reopens Panel1.
        Panel1.Hide()
        Panel2.Hide()
    End Sub
    ''' <summary>
    ''' Adds a left-aligned column to lsvinbox. Columns appear in call order, so the sequence of
    ''' CreateColumn calls sets the list layout.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Does the same as CreateColumn, but for the tally list lsvtally.
    ''' </summary>
    Private Sub CreateColumn1(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvtally.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds lsvinbox from query, one row per day: ten reader columns plus a recomputed closing
    ''' balance. It then updates the record count and colours mismatching rows. Any error, such as a
    ''' failed connection or a value that cannot be converted, is shown in a message box, and the
    ''' list stays as far as it got.
    ''' </summary>
    Private Sub ReadFolder()
        Try
            first = True
            Dim count = 0
            Dim Date1 As String
            Dim query1 As String = ""
            lsvinbox.View = View.Details
            lsvinbox.Clear()
            ' The narrow blank first column carries the item's own Text, which stays empty, so
            ' reader column n lands in SubItems(n + 1). Highlight depends on this: it reads
            ' Closing Balance at 10 and Actual Closing Balance at 11.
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
            CreateColumn("Actual Closing Balance", 90)
            Using conn As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, conn)
                    ' The command timeout is in seconds, so 14400 allows four hours.
                    cmd.CommandTimeout = 14400
                    conn.Open()
                    Using rdr As MySqlDataReader = cmd.ExecuteReader()
                        Dim closeBalance1 As Decimal
                        While rdr.Read()
                            closeBalance1 = 0
                            li = New ListViewItem()
                            li.Checked = False
                            Date1 = Convert.ToDateTime(rdr(0)).ToString("yyyy-MM-dd")
                            ' Recomputes the day's balance from its opening value: subtract
                            ' Recharge, add PaymentIn, subtract PaymentOut, and so on. Late
                            ' binding turns the reader values, including the OpenBalance text,
                            ' into numbers. Example: 1000 - 300 + 500 - 0 + 20 - 0 + 10 - 0 gives
                            ' 1230.
                            closeBalance1 = rdr(1) - rdr(2) + rdr(3) - rdr(4) + rdr(5) - rdr(6) + rdr(7) - rdr(8)
                            ' The loop runs up to FieldCount itself, not FieldCount - 1. The ten
                            ' reader columns are 0 to 9, and the extra pass at i = 10 adds the
                            ' computed balance instead of reading the reader.
                            For i = 0 To rdr.FieldCount Step +1
                                If i = 10 Then
                                    li.SubItems.Add(closeBalance1)
                                ElseIf rdr(i).ToString() <> Nothing Then
                                    li.SubItems.Add(rdr(i))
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

            ' count here is the local declared at the top of this method, not the form field.
            lblRecords.Text = count & " Record(s)"
            ' Highlight walks the whole list, so it runs only after every row is added.
            Highlight()

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same layout as ReadFolder, but fetches each day's opening and closing balance
    ''' with separate queries per row instead of taking them from query. It then computes the Actual
    ''' Closing Balance from the values kept on this row's passes. Each row opens two extra
    ''' connections while the main reader stays open.
    ''' </summary>
    Private Sub ReadFolderNew()
        Try
            first = True
            Dim count = 0
            Dim CloseBalance As Decimal = 0
            Dim CloseBalance1 As Decimal
            Dim ReChargeDeduct As Decimal
            Dim PaymentInAdd As Decimal
            Dim PaymentOutDeduct As Decimal
            Dim RevertInAdd As Decimal
            Dim RevertInDeduct As Decimal
            Dim RefundInAdd As Decimal
            Dim RefundInDeduct As Decimal
            Dim OpeningBalance As Decimal = 0
            Dim Date1 As String
            Dim strdttime As Object
            Dim strdttime1 As Object
            Dim Query1 As String = ""
            lsvinbox.View = View.Details

            lsvinbox.Clear()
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
            CreateColumn("Actual Closing Balance", 90)

            Using conn As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, conn)
                    cmd.CommandTimeout = 14400
                    conn.Open()
                    Using rdr As MySqlDataReader = cmd.ExecuteReader()
                        While rdr.Read()
                            li = New ListViewItem()
                            li.Checked = False
                            ' Date1 is the row's day as yyyy-MM-dd; it is the bound used by both
                            ' per-row balance lookups.
                            Date1 = Convert.ToDateTime(rdr(0)).ToString("yyyy-MM-dd")
                            For i = 0 To 10
                                If i = 0 Then

                                    li.SubItems.Add(rdr(i))
                                    strdttime = rdr(i)
                                ElseIf i = 1 Then
                                    ' When flag is set, the lookup is limited to the name in
                                    ' txtuname. Otherwise it takes the earliest row of that day
                                    ' for any name.
                                    If flag = True Then
                                        Query1 = "SELECT OpeningBalance FROM " & Switch & " WHERE DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Date1 & "' AND  '" & Date1 & "'  AND Name='" & MySqlHelper.EscapeString(txtuname.Text) & "' ORDER BY DATE LIMIT 1"
                                    Else
                                        Query1 = "SELECT OpeningBalance FROM " & Switch & " WHERE DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Date1 & "' AND  '" & Date1 & "' ORDER BY DATE LIMIT 1"
                                    End If

                                    Using conn1 As New MySqlConnection(ConStr)
                                        Using cmd1 As New MySqlCommand(Query1, conn1)
                                            cmd1.CommandTimeout = 14400
                                            conn1.Open()
                                            Using rdr1 As MySqlDataReader = cmd1.ExecuteReader()
                                                ' If no row is found, OpeningBalance is left
                                                ' unchanged. It then keeps the previous day's value,
                                                ' or 0 on the first row.
                                                If rdr1.Read() Then
                                                    OpeningBalance = CDec(rdr1.Item("OpeningBalance"))
                                                End If
                                            End Using
                                        End Using
                                    End Using
                                    li.SubItems.Add(OpeningBalance)

                                ElseIf i = 2 Then
                                    ' For i from 2 to 8, the value is taken from reader position i
                                    ' - 1, one column before i. It is kept in the matching
                                    ' variable for the sum at i = 10.
                                    If rdr(i - 1).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i - 1))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    ReChargeDeduct = rdr(i - 1)

                                ElseIf i = 3 Then
                                    If rdr(i - 1).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i - 1))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    PaymentInAdd = rdr(i - 1)

                                ElseIf i = 4 Then
                                    If rdr(i - 1).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i - 1))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    PaymentOutDeduct = rdr(i - 1)

                                ElseIf i = 5 Then
                                    If rdr(i - 1).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i - 1))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    RevertInAdd = rdr(i - 1)

                                ElseIf i = 6 Then
                                    If rdr(i - 1).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i - 1))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    RevertInDeduct = rdr(i - 1)

                                ElseIf i = 7 Then
                                    If rdr(i - 1).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i - 1))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    RefundInAdd = rdr(i - 1)

                                ElseIf i = 8 Then
                                    If rdr(i - 1).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i - 1))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    RefundInDeduct = rdr(i - 1)

                                ElseIf i = 9 Then
                                    ' Uses the same filter choice as the opening lookup, but DESC
                                    ' takes the day's last ClosingBalance.
                                    If flag = True Then
                                        Query1 = "SELECT closingBalance FROM " & Switch & " WHERE DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Date1 & "' AND  '" & Date1 & "'  AND Name='" & MySqlHelper.EscapeString(txtuname.Text) & "' ORDER BY DATE DESC LIMIT 1"

                                    Else
                                        Query1 = "SELECT closingBalance FROM " & Switch & " WHERE DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Date1 & "' AND  '" & Date1 & "' ORDER BY DATE DESC LIMIT 1"

                                    End If
                                    Using conn2 As New MySqlConnection(ConStr)
                                        Using cmd2 As New MySqlCommand(Query1, conn2)
                                            cmd2.CommandTimeout = 14400
                                            conn2.Open()
                                            Using rdr2 As MySqlDataReader = cmd2.ExecuteReader()
                                                ' As with the opening lookup, a missing row leaves
                                                ' CloseBalance at its previous value.
                                                If rdr2.Read() Then
                                                    CloseBalance = CDec(rdr2.Item("closingBalance"))
                                                End If
                                            End Using
                                        End Using
                                    End Using
                                    li.SubItems.Add(CloseBalance)

                                ElseIf i = 10 Then
                                    ' Combines the looked-up OpeningBalance with the variables
                                    ' stored on passes 2 to 8 of this row.
                                    CloseBalance1 = OpeningBalance - ReChargeDeduct + PaymentInAdd - PaymentOutDeduct + RevertInAdd - RevertInDeduct + RefundInAdd - RefundInDeduct
                                    li.SubItems.Add(CloseBalance1)

                                Else
                                    If rdr(i - 1).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i - 1))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    strdttime1 = rdr(i - 1)
                                End If
                            Next


                            lsvinbox.Items.Add(li)
                            count += 1
                        End While

                    End Using
                End Using
            End Using
            lblRecords.Text = count & " Record(s)"
            Highlight()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fills lsvinbox like ReadFolder, but expects query to return columns named OpeningBal and
    ''' closingBal, which it reads by name. The other values are read by position. It does not
    ''' update lblRecords or call Highlight.
    ''' </summary>
    Private Sub ReadFolderLatest()
        Dim CloseBalance As Decimal
        Dim ReChargeDeduct As Decimal
        Dim PaymentInAdd As Decimal
        Dim PaymentOutDeduct As Decimal
        Dim RevertInAdd As Decimal
        Dim RevertInDeduct As Decimal
        Dim RefundInAdd As Decimal
        Dim RefundInDeduct As Decimal
        Dim OpeningBalance As Decimal

        Dim CloseBalance1 As Decimal
        Dim strdttime As Object
        Dim strdttime1 As Object
        Try

            lsvinbox.View = View.Details

            lsvinbox.Clear()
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
            CreateColumn("Actual Closing Balance", 90)

            Using conn As New MySqlConnection(ConStr)

                Using cmd As New MySqlCommand(query, conn)
                    cmd.CommandTimeout = 14400
                    conn.Open()
                    Using rdr As MySqlDataReader = cmd.ExecuteReader()
                        While rdr.Read()

                            li = New ListViewItem()
                            li.Checked = False

                            For i = 0 To 10

                                If i = 0 Then

                                    li.SubItems.Add(rdr(i))
                                    strdttime = rdr(i)
                                ElseIf i = 1 Then
                                    ' This is read by column name, so the select list must alias
                                    ' the opening balance as OpeningBal.
                                    OpeningBalance = rdr("OpeningBal")
                                    li.SubItems.Add(OpeningBalance)

                                ElseIf i = 2 Then
                                    If rdr(i).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    ReChargeDeduct = rdr(i)


                                ElseIf i = 3 Then
                                    If rdr(i).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    PaymentInAdd = rdr(i)

                                ElseIf i = 4 Then
                                    If rdr(i).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    PaymentOutDeduct = rdr(i)

                                ElseIf i = 5 Then
                                    If rdr(i).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    RevertInAdd = rdr(i)

                                ElseIf i = 6 Then
                                    If rdr(i).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    RevertInDeduct = rdr(i)

                                ElseIf i = 7 Then
                                    If rdr(i).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    RefundInAdd = rdr(i)

                                ElseIf i = 8 Then
                                    If rdr(i).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    RefundInDeduct = rdr(i)

                                ElseIf i = 9 Then
                                    ' This likewise needs a column aliased closingBal.
                                    CloseBalance = rdr("closingBal")
                                    li.SubItems.Add(CloseBalance)

                                ElseIf i = 10 Then
                                    ' Uses the OpeningBalance read at i = 1 and the values stored
                                    ' on passes 2 to 8 of this row.
                                    CloseBalance1 = OpeningBalance - ReChargeDeduct + PaymentInAdd - PaymentOutDeduct + RevertInAdd - RevertInDeduct + RefundInAdd - RefundInDeduct
                                    li.SubItems.Add(CloseBalance1)
                                Else
                                    If rdr(i).ToString() <> Nothing Then
                                        li.SubItems.Add(rdr(i))
                                    Else
                                        li.SubItems.Add(" ")
                                    End If
                                    strdttime1 = rdr(i)
                                End If
                            Next


                            lsvinbox.Items.Add(li)
                            ' This method declares no local count, so this increments the
                            ' form-level count field.
                            count += 1
                        End While

                    End Using
                End Using
            End Using

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try

    End Sub
    ''' <summary>
    ''' Runs AmntQuery and shows its result in lsvtally. With the query built in cmdsearch, the
    ''' result is a single row of seven range totals. Unlike ReadFolder, the loop stops at
    ''' FieldCount - 1, so there is no computed column.
    ''' </summary>
    Private Sub ReadFolder1()
        Try
            first = True
            Dim count = 0
            lsvtally.View = View.Details
            lsvtally.Clear()
            ' As in the main list, the blank first column holds the item Text, so the totals start
            ' in SubItems(1).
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
                    Using rdr As MySqlDataReader = cmd.ExecuteReader()
                        While rdr.Read()
                            li1 = New ListViewItem()
                            li1.Checked = False
                            For i = 0 To rdr.FieldCount - 1 Step +1
                                ' When no rows match the range, SUM returns NULL, which becomes an
                                ' empty string and shows as a blank.
                                If rdr(i).ToString() <> Nothing Then
                                    li1.SubItems.Add(rdr(i))

                                Else
                                    li1.SubItems.Add(" ")
                                End If
                            Next
                            lsvtally.Items.Add(li1)
                            count += 1
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        ' Opens the search panel only while it is hidden, resetting both pickers to today and
        ' clearing every input. A second click while the panel is open changes nothing.
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            txtuname.Clear()
            txtmobile.Clear()
            txtdtfrom.Focus()
            Panel1.Show()
        End If

    End Sub

    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' The text is first checked for being a date at all, then both boxes must be filled.
        ' Either failure shows a message and leaves query and both lists untouched.
        If (txtdtfrom.Text <> "" And Not IsDate(txtdtfrom.Text)) Or (txtdtto.Text <> "" And Not IsDate(txtdtto.Text)) Then MsgBox("Enter a valid Date to Search.", , "Enter Details") : Exit Sub
        If txtdtfrom.Text = "" Or txtdtto.Text = "" Then
            MsgBox("Enter Date to Search.", , "Enter Details")
            Exit Sub
        End If
        ' The NAME condition is always added. An empty user name matches only rows whose NAME is
        ' empty. Convert.ToDateTime parses the box text with the current culture; text it cannot
        ' parse was turned away above. Switch is read now, so the table in effect at this moment
        ' is fixed into query.
        query = "SELECT DATE_FORMAT(DATE, '%Y-%m-%d') AS DateWise,SUBSTRING_INDEX(GROUP_CONCAT(CAST(OpeningBalance AS CHAR) ORDER BY DATE), ',', 1 ) AS OpenBalance,SUM(IF(TransType='Dr' AND TYPE='Recharge' ,Amnt,0)) AS 'Recharge(-)',SUM(IF(TransType='Cr' AND TYPE='Balance',Amnt,0)) AS 'PayMent(+)' ,SUM(IF(TransType='Dr' AND TYPE='Balance',Amnt,0)) AS 'Payment(-)',SUM(IF(TransType='Cr' AND TYPE='Revert',Amnt,0)) AS 'Revert(+)',SUM(IF(TransType='Dr' AND TYPE='Revert',Amnt,0 )) AS 'Revert(-)', SUM(IF(TransType='Cr' AND TYPE='Refund',Amnt,0 )) AS 'Refund(+)', SUM(IF(TransType='Dr' AND TYPE='Refund',Amnt,0)) AS 'Refund(-)', SUBSTRING_INDEX(GROUP_CONCAT(CAST(ClosingBalance AS CHAR) ORDER BY DATE DESC), ',', 1 ) AS CloseBalance FROM " & Switch & " WHERE NAME='" & MySqlHelper.EscapeString(txtuname.Text) & "' and DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' GROUP BY DATE_FORMAT(DATE, '%Y-%m-%d')"
        ' The yyyy-MM-dd bounds in query compare as text, which sorts the same as the calendar. So
        ' BETWEEN includes both end days, and a from-date later than the to-date matches no rows.
        query &= " order by DATE_FORMAT(Date, '%Y-%m-%d') desc"

        ' The inner query totals each day separately and the outer query adds those daily totals.
        ' The result is one row of seven sums across the whole range, using the same name, dates
        ' and table as query.
        AmntQuery = "SELECT SUM(t.Rechargem) AS Recharge_M, SUM(t.PayMentp) AS Payment_P,SUM(t.Paymentm) AS Payment_M,SUM(t.Revertp) AS Revert_P,SUM(t.Revertm) AS Revert_M, SUM(t.Refundp) AS Refund_P ,SUM(t.Refundm) AS Refund_M FROM (SELECT  SUM(IF(TransType='Dr' AND TYPE='Recharge' ,Amnt,0)) AS 'Rechargem',SUM(IF(TransType='Cr' AND TYPE='Balance',Amnt,0)) AS 'PayMentp',SUM(IF(TransType='Dr' AND TYPE='Balance',Amnt,0)) AS 'Paymentm',SUM(IF(TransType='Cr' AND TYPE='Revert',Amnt,0)) AS 'Revertp',SUM(IF(TransType='Dr' AND TYPE='Revert',Amnt,0 )) AS 'Revertm', SUM(IF(TransType='Cr' AND TYPE='Refund',Amnt,0 )) AS 'Refundp',SUM(IF(TransType='Dr' AND TYPE='Refund',Amnt,0)) AS 'Refundm'  FROM " & Switch & " WHERE NAME='" & MySqlHelper.EscapeString(txtuname.Text) & "' and DATE_FORMAT(DATE, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' GROUP BY DATE_FORMAT(DATE, '%Y-%m-%d'))AS t"

        ' Both lists are rebuilt from the new SQL before the panel hides. Each routine catches its
        ' own errors, so a failure in ReadFolder does not stop ReadFolder1.
        ReadFolder()
        ReadFolder1()
        Panel1.Hide()
    End Sub

    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        ' The search reads the text box, not the picker, so the chosen date is copied across when
        ' the calendar closes. Typing straight into the box works too.
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    Private Sub txtmobile_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmobile.Leave
        ' Fills the user name from the entered mobile number when focus leaves the box.
        ' ExecuteScalar returns Nothing when no user matches, and Convert.ToString turns that into
        ' an empty string, so an unknown number clears txtuname.
        Using conn As New MySqlConnection(ConStr)

            Using cmd As New MySqlCommand("select UName from Userinfo where MobileNo=@MobileNo", conn)
                cmd.Parameters.AddWithValue("@MobileNo", txtmobile.Text)
                conn.Open()
                txtuname.Text = Convert.ToString(cmd.ExecuteScalar)

            End Using
        End Using
    End Sub


    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        SrchClear()

    End Sub
    ''' <summary>
    ''' Resets the search inputs the same way serachtool_Click does, but leaves the panel's
    ''' visibility alone.
    ''' </summary>
    Public Sub SrchClear()
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtmobile.Clear()
        txtuname.Clear()
        txtdtfrom.Focus()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' Hides the search panel without running a search; query and both lists keep their last
        ' values.
        Panel1.Visible = False
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            SaveFileDialog1.InitialDirectory = (Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            ' The file name is cleared first, so a cancelled dialog leaves str empty and nothing
            ' is written.
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str
            If str <> "" Then
                Try
                    ' The extension is the text after the last dot, compared in lower case. A name
                    ' with no dot makes LastIndexOf return -1, so Substring(0) returns the whole
                    ' path and the name falls through to the invalid-type message.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        ' ext is set only on this branch; WriteExcel reads it to choose the
                        ' matching template.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        WriteExcel()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        ' Text and CSV exports both use the same comma-separated writer.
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
    ''' Writes a header line, then one comma-separated line per day, by running query against the
    ''' database again. The file therefore reflects the data at export time and leaves out the
    ''' computed Actual Closing Balance column.
    ''' </summary>
    Private Sub WriteText()

        ' Opening the writer creates the file, or overwrites it if it already exists.
        Dim StreamToWrite As New StreamWriter(filename)
        StreamToWrite.WriteLine("DateWise,OpenBalance,Recharge(-),PayMent(+),Payment(-),Revert(+),Revert(-),Refund(+),Refund(-),CloseBalance")
        Using conn As New MySqlConnection(ConStr)

            Using cmd As New MySqlCommand(query, conn)
                cmd.CommandTimeout = 14400
                conn.Open()
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        For i = 0 To rdr.FieldCount - 1 Step +1
                            If rdr(i).ToString() <> Nothing Then
                                ' Each column is stored in the form-level array a, with NULL or
                                ' empty values turned into empty strings.
                                a(i) = rdr(i)
                            Else
                                a(i) = ""
                            End If
                        Next
                        str = CsvField(a(0))
                        For i = 1 To rdr.FieldCount - 1 Step +1
                            ' Values are joined with commas; CsvField quotes a value that holds one.
                            str = str & "," & CsvField(a(i))
                        Next
                        StreamToWrite.WriteLine(str)
                    End While
                End Using
            End Using
        End Using
        StreamToWrite.Close()
        MsgBox("Export Completed")
    End Sub
    ''' <summary>
    ''' Copies a template workbook over the chosen file and opens it in Excel through COM interop.
    ''' It writes each result row of query into columns A to J starting at row 2, then saves and
    ''' closes the workbook.
    ''' </summary>
    Private Sub WriteExcel()

        Dim Appexcel As New Microsoft.Office.Interop.Excel.ApplicationClass

        Try
            'Replacing debug section of the startup path with empty string 
            Dim template As String = Replace(Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)

            ' The template follows the chosen extension: an .xls name gets the .xls template and
            ' an .xlsx name gets the .xlsx one.
            If ext = "xlsx" Then
                template = AppPath & "\Excel" & "\DummyDailyStatement.xlsx"
            Else
                template = AppPath & "\Excel" & "\DummyDailyStatement.xls"
            End If
            Dim FileToCopy As New System.IO.FileInfo(template)
            'With Copy Function you replace the template with the same template so you always have your Dummy file
            FileToCopy.CopyTo(filename, True)
            Dim oBook As Microsoft.Office.Interop.Excel.Workbook = Appexcel.Workbooks.Open(Filename:=filename)
            Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet = oBook.ActiveSheet

            If query <> "" Then
                ' Row 1 is left to the template, so data starts at row 2.
                k = 2
                Using conn As New MySqlConnection(ConStr)
                    Using cmd As New MySqlCommand(query, conn)
                        cmd.CommandTimeout = 14400
                        conn.Open()
                        Using rdr As MySqlDataReader = cmd.ExecuteReader()
                            While rdr.Read()
                                ' 65 is the character code of A, and each of the ten columns moves
                                ' one letter, so reader columns 0 to 9 go to A to J. Example: the
                                ' second result row fills A3 to J3.
                                j = 65
                                For i = 0 To 9
                                    xlSheet.Range(Chr(j) & k).Value = rdr(i)
                                    j += 1
                                Next
                                k += 1
                            End While

                        End Using
                    End Using
                End Using

                oBook.Save()
                oBook.Close()
                Appexcel.Quit()
                xlSheet = Nothing
                oBook = Nothing
                Appexcel = Nothing
                MsgBox("Export Completed")
                ' Collecting and then waiting for finalizers after the references are dropped lets
                ' the COM objects be released, so the Excel process can exit.
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Else
                MsgBox("No Data To Export")
                oBook.Close(False)
                Appexcel.Quit()
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try

    End Sub
    ''' <summary>
    ''' Colours a row Firebrick when its Closing Balance, SubItems(10), differs from the recomputed
    ''' Actual Closing Balance, SubItems(11). Both texts are converted to Integer before the
    ''' comparison, so each is first rounded to a whole number; 1230.40 and 1230.20 both become
    ''' 1230, and that row is not coloured. Colours are never reset here, which relies on ReadFolder
    ''' clearing the list before calling it.
    ''' </summary>
    Private Sub Highlight()

        Dim closing As Integer
        Dim outstanding As Integer
        For i = 0 To (lsvinbox.Items.Count - 1)
            li = lsvinbox.Items(i)
            closing = li.SubItems(10).Text
            outstanding = li.SubItems(11).Text
            If closing <> outstanding Then
                li.BackColor = Color.Firebrick
            End If

        Next
    End Sub

    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        ' Toggles the table name between live and archived, and the button text names the table it
        ' will switch to next. Only Switch changes: the lists are not refreshed, and the new table
        ' takes effect once a search builds query again.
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
