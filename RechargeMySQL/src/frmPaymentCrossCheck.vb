' Reconciles credit and debit totals per day over a chosen date range and shows them in four list
' views. The search handler checks the two date boxes, rebuilds four SQL strings held in form
' fields, then calls the four fill routines in turn. Each fill opens its own MySQL connection,
' runs one of those strings and adds one row per returned day. Three of the fills append a
' computed credit minus debit column and colour unequal days maroon. Checking rows in the credit
' or debit list and pressing its button stores a checked row's date in CrDrDate and opens a new
' frmTallyCrDr.
Imports MySql.Data.MySqlClient

Public Class frmPaymentCrossCheck
    ''' <summary>
    ''' These SQL strings are rebuilt from scratch on each search click, and each fill routine runs
    ''' whichever text its field holds when it is called.
    ''' </summary>
    Private query, CrDrquery, CrQuery, DrQuery, AmntQuery As String
    Dim files(), a(12), fls(50), mobile, mes As String
    Dim strdttime, strdttime1, ext As String
    Dim f As System.IO.FileInfo
    Dim sr As System.IO.StreamReader
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    ''' <summary>
    ''' Each holds the row most recently built by its fill routine. The check box handlers and tally
    ''' buttons also reuse LiCrSum and LiDrSum as loop variables.
    ''' </summary>
    Dim li, LiCrDrSum, LiCrSum, LiDrSum As ListViewItem
    Dim first, flag As Boolean
    Dim proc As System.Diagnostics.Process

    ''' <summary>
    ''' Fills lsvPaytfrSum with one row per day from the CrDrDetail query: the day's total amount,
    ''' then the Balance and Revert parts. Unlike the other three fills, it adds no difference
    ''' column and no colouring.
    ''' </summary>
    Private Sub ReadFolder()
        Try
            first = True
            Dim Total = 0, strDate, SentTotal, PendingTotal, ReadTotal As String
            lsvPaytfrSum.View = View.Details
            ' Clear drops both the items and the columns, so the columns are rebuilt below on
            ' every search and the results of an earlier search never remain.
            lsvPaytfrSum.Clear()
            ' The blank first column sits over each item's own text, which is never set. The
            ' reader's fields therefore line up from the second column onward, with field 0 under
            ' CreatedDate.
            CreateColumn("", 5)
            CreateColumn("CreatedDate", 100)
            CreateColumn("Total", 75)
            CreateColumn("Total Tranfer", 75)
            CreateColumn("Total Revert", 75)
            Using ConDetail As New MySqlConnection(ConStr)
                Using sqlCmd As New MySqlCommand(query, ConDetail)
                    ' The timeout is in seconds, so 14400 allows a query to run for up to four
                    ' hours.
                    sqlCmd.CommandTimeout = 14400
                    ConDetail.Open()
                    Using sdr As MySqlDataReader = sqlCmd.ExecuteReader
                        Do While sdr.Read
                            li = New ListViewItem
                            li.Checked = False
                            For i = 0 To sdr.FieldCount - 1
                                ' In VB, comparing a String with Nothing treats Nothing as an
                                ' empty string. A NULL field, whose DBNull text is empty, is
                                ' therefore shown as a single space instead.
                                If sdr(i).ToString <> Nothing Then
                                    li.SubItems.Add(sdr(i))
                                Else
                                    li.SubItems.Add(" ")
                                End If
                            Next
                            lsvPaytfrSum.Items.Add(li)
                            Total += 1
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Any error during the fill ends it. Rows already added stay in the list, and the
            ' message shows the exception text and its stack trace.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fills lsvCrDrSum with the daily credit and debit sums for balance and revert entries taken
    ''' together, then appends their difference.
    ''' </summary>
    Private Sub ReadFolderCrDr()
        Try
            first = True
            Dim Total = 0, strDate, CrVal, DRVal, DiffVal As Object
            lsvCrDrSum.View = View.Details
            lsvCrDrSum.Clear()
            CreateColumnCrDr("", 5)
            CreateColumnCrDr("CreatedDate", 100)
            CreateColumnCrDr("CrSum", 75)
            CreateColumnCrDr("DrSum", 75)
            CreateColumnCrDr("CrDr Diff", 75)
            Using ConDetail As New MySqlConnection(ConStr)
                Using sqlCmd As New MySqlCommand(CrDrquery, ConDetail)
                    sqlCmd.CommandTimeout = 14400
                    ConDetail.Open()
                    Using sdr As MySqlDataReader = sqlCmd.ExecuteReader
                        Do While sdr.Read
                            LiCrDrSum = New ListViewItem
                            LiCrDrSum.Checked = False
                            For i = 0 To sdr.FieldCount - 1
                                If sdr(i).ToString <> Nothing Then
                                    LiCrDrSum.SubItems.Add(sdr(i))
                                Else
                                    LiCrDrSum.SubItems.Add(" ")
                                End If
                            Next
                            ' Field 0 is the formatted date, so fields 1 and 2 are CrSum and DrSum
                            ' as named in the SELECT.
                            CrVal = sdr(1)
                            DRVal = sdr(2)
                            ' The values are Objects, so the subtraction is resolved at run time
                            ' on the database values. For example, CrSum 500 and DrSum 450 give 50
                            ' and a maroon row.
                            DiffVal = CrVal - DRVal
                            LiCrDrSum.SubItems.Add(DiffVal)
                            lsvCrDrSum.Items.Add(LiCrDrSum)
                            ' A day whose credits and debits match stays black. Any difference, in
                            ' either direction, turns the whole row maroon.
                            If CrVal <> DRVal Then
                                LiCrDrSum.ForeColor = Color.Maroon
                            Else
                                LiCrDrSum.ForeColor = Color.Black
                            End If
                            Total += 1
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Same as ReadFolderCrDr, but for balance entries only, written to lsvCr. The first column is
    ''' 30 wide instead of 5.
    ''' </summary>
    Private Sub ReadFolderCr()
        Try
            first = True
            Dim Total = 0, strDate, CrVal, DRVal, DiffVal As Object
            lsvCr.View = View.Details
            lsvCr.Clear()
            CreateColumnCr("", 30)
            CreateColumnCr("CreatedDate", 100)
            CreateColumnCr("CrSum", 75)
            CreateColumnCr("DrSum", 75)
            CreateColumnCr("CrDr Diff", 75)
            Using ConDetail As New MySqlConnection(ConStr)
                Using sqlCmd As New MySqlCommand(CrQuery, ConDetail)
                    sqlCmd.CommandTimeout = 14400
                    ConDetail.Open()
                    Using sdr As MySqlDataReader = sqlCmd.ExecuteReader
                        Do While sdr.Read
                            LiCrSum = New ListViewItem
                            LiCrSum.Checked = False
                            For i = 0 To sdr.FieldCount - 1
                                If sdr(i).ToString <> Nothing Then
                                    LiCrSum.SubItems.Add(sdr(i))
                                Else
                                    LiCrSum.SubItems.Add(" ")
                                End If
                            Next
                            CrVal = sdr(1)
                            DRVal = sdr(2)
                            DiffVal = CrVal - DRVal
                            LiCrSum.SubItems.Add(DiffVal)
                            lsvCr.Items.Add(LiCrSum)
                            If CrVal <> DRVal Then
                                LiCrSum.ForeColor = Color.Maroon
                            Else
                                LiCrSum.ForeColor = Color.Black
                            End If
                            Total += 1
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Same as ReadFolderCr, but for revert entries only, written to lsvDr.
    ''' </summary>
    Private Sub ReadFolderDr()
        Try
            first = True
            Dim Total = 0, strDate, CrVal, DRVal, DiffVal As Object
            lsvDr.View = View.Details
            lsvDr.Clear()
            CreateColumnDr("", 30)
            CreateColumnDr("CreatedDate", 100)
            CreateColumnDr("CrSum", 75)
            CreateColumnDr("DrSum", 75)
            CreateColumnDr("CrDr Diff", 75)
            Using ConDetail As New MySqlConnection(ConStr)
                Using sqlCmd As New MySqlCommand(DrQuery, ConDetail)
                    sqlCmd.CommandTimeout = 14400
                    ConDetail.Open()
                    Using sdr As MySqlDataReader = sqlCmd.ExecuteReader
                        Do While sdr.Read
                            LiDrSum = New ListViewItem
                            LiDrSum.Checked = False
                            For i = 0 To sdr.FieldCount - 1
                                If sdr(i).ToString <> Nothing Then
                                    LiDrSum.SubItems.Add(sdr(i))
                                Else
                                    LiDrSum.SubItems.Add(" ")
                                End If
                            Next
                            CrVal = sdr(1)
                            DRVal = sdr(2)
                            DiffVal = CrVal - DRVal
                            LiDrSum.SubItems.Add(DiffVal)
                            lsvDr.Items.Add(LiDrSum)
                            If CrVal <> DRVal Then
                                LiDrSum.ForeColor = Color.Maroon
                            Else
                                LiDrSum.ForeColor = Color.Black
                            End If
                            Total += 1
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' The four CreateColumn routines differ only in their target list. Columns appear in the order
    ''' the calls are made, and that order must match the subitem order the fills add.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvPaytfrSum.Columns.Add(col)
    End Sub

    Private Sub CreateColumnCrDr(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvCrDrSum.Columns.Add(col)
    End Sub

    Private Sub CreateColumnCr(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvCr.Columns.Add(col)
    End Sub

    Private Sub CreateColumnDr(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvDr.Columns.Add(col)
    End Sub

    ''' <summary>
    ''' The pickers start at today while both text boxes start empty, so a search needs a date
    ''' picked or typed in each box.
    ''' </summary>
    Private Sub frmPaymentCrossCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
    End Sub

    ''' <summary>
    ''' Clears the dates and shows the search panel again. serachtool does the same.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        txtdtfrom.Clear()
        txtdtto.Clear()
        Panel1.Show()
    End Sub

    Private Sub cmdsearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        Dim dtCheck As Date
        ' Both boxes must be filled and each must parse under the current culture. Only then is
        ' any query built, so the conversions below cannot fail on this text.
        If txtdtfrom.Text = "" Or txtdtto.Text = "" Then
            MsgBox("Enter Date to Search.", , "Enter Details")
        ElseIf Not Date.TryParse(txtdtfrom.Text, dtCheck) Or Not Date.TryParse(txtdtto.Text, dtCheck) Then
            MsgBox("Enter a valid Date to Search.", , "Enter Details")
        Else
            ' Each search resets flag. Since it is False here, no leading " and " is added before
            ' the first condition.
            flag = False
            query = "select  DATE_FORMAT(CreatedDate, '%Y-%m-%d') as Date,Sum(amount) As 'Amount',Sum(If (CreditType='Balance',Amount ,0)) as Transfer,Sum(If (CreditType='Revert',Amount ,0)) as Revert from CrDrDetail where"
            ' The three dailystatement queries share the same SELECT and grouping. They differ
            ' only in the type filter appended after the WHERE clause.
            CrDrquery = "SELECT DATE_FORMAT(Date, '%Y-%m-%d') as DATEWise, Sum(If (TransType='Cr' ,Amnt,0)) as CrSum ,Sum(If(TransType='Dr',Amnt,0)) as DrSum from "
            CrQuery = "SELECT  DATE_FORMAT(Date, '%Y-%m-%d') as DATEWise, Sum(If (TransType='Cr' ,Amnt,0)) as CrSum ,Sum(If(TransType='Dr',Amnt,0)) as DrSum from "
            DrQuery = "SELECT  DATE_FORMAT(Date, '%Y-%m-%d') as DATEWise, Sum(If (TransType='Cr' ,Amnt,0)) as CrSum ,Sum(If(TransType='Dr',Amnt,0)) as DrSum from "
            ' The checks above guarantee both boxes are filled, so this branch always runs. That
            ' ensures the WHERE clause the " and (type=...)" suffixes below depend on.
            If txtdtfrom.Text <> "" And txtdtto.Text <> "" Then
                If flag = True Then
                    query = query & " and "
                End If
                ' Convert.ToDateTime parses by the current culture. Text that does not parse
                ' is turned away above, before any query is built. Both ends are compared as 'yyyy-MM-dd'
                ' strings, so BETWEEN includes whole days: 2011-06-01 to 2011-06-03 covers all of
                ' the 3rd.
                query = query & " DATE_FORMAT(CreatedDate, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'"
                ' Each derived table returns exactly one row, so joining them to dailystatement
                ' adds no rows. They only set @p3 and @p4. With dates 2011-06-01 and 2011-06-03,
                ' @p3 is 20110601000000 and @p4 is 20110603235959.
                CrDrquery = CrDrquery & "(SELECT @p3:='" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyyMMdd") & "000000' p3) p3,(SELECT @p4:='" & Convert.ToDateTime(txtdtto.Text).ToString("yyyyMMdd") & "235959' p4) p4, dailystatement where DATE_FORMAT(Date, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'"
                CrQuery = CrQuery & "(SELECT @p3:='" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyyMMdd") & "000000' p3) p3,(SELECT @p4:='" & Convert.ToDateTime(txtdtto.Text).ToString("yyyyMMdd") & "235959' p4) p4, dailystatement where DATE_FORMAT(Date, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'"
                DrQuery = DrQuery & "(SELECT @p3:='" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyyMMdd") & "000000' p3) p3,(SELECT @p4:='" & Convert.ToDateTime(txtdtto.Text).ToString("yyyyMMdd") & "235959' p4) p4, dailystatement where DATE_FORMAT(Date, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "'"
                flag = True
            End If

            query = query & " group by DATE_FORMAT(CreatedDate, '%Y-%m-%d')"
            ' The combined query counts both types, while CrQuery keeps only balance and DrQuery
            ' only revert. On a given day, the combined sums should therefore equal the sums of
            ' those two lists together.
            CrDrquery = CrDrquery & " and (type='balance' or type='revert') group by DATE_FORMAT(Date, '%Y-%m-%d')"
            CrQuery = CrQuery & " and (type='balance') group by DATE_FORMAT(Date, '%Y-%m-%d')"
            DrQuery = DrQuery & " and (type='revert') group by DATE_FORMAT(Date, '%Y-%m-%d')"
            ' Each fill catches its own errors, so a failure in one still lets the others run and
            ' the panel still hides.
            ReadFolder()
            ReadFolderCrDr()
            ReadFolderCr()
            ReadFolderDr()
            Panel1.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Copies the picker's displayed text, in its own format, into the box. The search later
    ''' re-parses that text with the current culture.
    ''' </summary>
    Private Sub dtpfrom_CloseUp_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    ''' <summary>
    ''' Recomputes the difference from the text of subitems 2 and 3 (CrSum and DrSum) and colours
    ''' each row. Subitem 0 is the blank item text and 1 is the date.
    ''' </summary>
    Private Sub HighlightDr()
        Dim Crdr, CrCng, DrCng, Diff As Object
        For Each eachItem As ListViewItem In lsvDr.Items
            CrCng = eachItem.SubItems(2).Text
            DrCng = eachItem.SubItems(3).Text
            Crdr = CrCng - DrCng
            lsvDr.Items.Add(Crdr)
            eachItem.SubItems.Add(Crdr)
            ' This compares the two cells as text, so it depends on both sums being formatted the
            ' same way.
            If CrCng <> DrCng Then
                eachItem.ForeColor = Color.Maroon
            Else
                eachItem.ForeColor = Color.Black
            End If
        Next
    End Sub

    Private Sub HighlightCr()
        Dim Crdr, CrCng, DrCng, Diff As Object
        For Each eachItem As ListViewItem In lsvCr.Items
            CrCng = eachItem.SubItems(2).Text
            DrCng = eachItem.SubItems(3).Text
            Crdr = CrCng - DrCng
            lsvCr.Items.Add(Crdr)
            eachItem.SubItems.Add(Crdr)
            If CrCng <> DrCng Then
                eachItem.ForeColor = Color.Maroon
            Else
                eachItem.ForeColor = Color.Black
            End If
        Next
    End Sub

    ''' <summary>
    ''' Like the other Highlight routines, but for lsvCrDrSum. It adds a further subitem each time
    ''' it runs.
    ''' </summary>
    Private Sub Highlight()
        Dim Crdr, CrCng, DrCng, Diff As Object
        For Each eachItem As ListViewItem In lsvCrDrSum.Items
            CrCng = eachItem.SubItems(2).Text
            DrCng = eachItem.SubItems(3).Text
            Crdr = CrCng - DrCng
            eachItem.SubItems.Add(Crdr)
            If CrCng <> DrCng Then
                eachItem.ForeColor = Color.Maroon
            Else
                eachItem.ForeColor = Color.Black
            End If
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        txtdtfrom.Clear()
        txtdtto.Clear()
        Panel1.Show()
    End Sub

    ''' <summary>
    ''' Hides the panel without searching, so the lists keep their previous results.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Clears only the text boxes. The lists keep their current contents.
    ''' </summary>
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        txtdtfrom.Clear()
        txtdtto.Clear()
    End Sub

    ''' <summary>
    ''' Ticks or clears every row in lsvCr to match the check box. Afterwards LiCrSum refers to the
    ''' last row in the list.
    ''' </summary>
    Private Sub chkCr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCr.CheckedChanged
        If chkCr.Checked = True Then
            For Each LiCrSum In lsvCr.Items
                LiCrSum.Checked = True
            Next
        Else
            For Each LiCrSum In lsvCr.Items
                LiCrSum.Checked = False
            Next
        End If
    End Sub

    Private Sub chkDr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDr.CheckedChanged
        If chkDr.Checked = True Then
            For Each LiDrSum In lsvDr.Items
                LiDrSum.Checked = True
            Next
        Else
            For Each LiDrSum In lsvDr.Items
                LiDrSum.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' The button is disabled while the handler runs. Show opens the form without waiting for it,
    ''' so the button is re-enabled at once.
    ''' </summary>
    Private Sub btnChkCr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChkCr.Click
        btnChkCr.Enabled = False
        Dim lv As ListView.CheckedListViewItemCollection = lsvCr.CheckedItems
        Dim i As Integer

        ' Each checked row overwrites CrDrDate with its date column, so the last checked row wins.
        ' With none checked, CrDrDate keeps its earlier value.
        For Each LiCrSum In lv
            CrDrDate = LiCrSum.SubItems(1).Text
        Next

        ' A new frmTallyCrDr is created each time, replacing the reference in ObjTallyCrDr.
        ObjTallyCrDr = New frmTallyCrDr
        ObjTallyCrDr.Show()
        btnChkCr.Enabled = True

    End Sub

    ''' <summary>
    ''' Mirrors btnChkCr_Click, but takes the date from the checked rows in lsvDr.
    ''' </summary>
    Private Sub btnChkDr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChkDr.Click
        btnChkDr.Enabled = False
        Dim lv As ListView.CheckedListViewItemCollection = lsvDr.CheckedItems
        Dim i As Integer

        For Each LiDrSum In lv
            CrDrDate = LiDrSum.SubItems(1).Text
        Next

        ObjTallyCrDr = New frmTallyCrDr
        ObjTallyCrDr.Show()
        btnChkDr.Enabled = True
    End Sub
End Class
