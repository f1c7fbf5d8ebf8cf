' Lists rows of the CouponEntry table in a checkable ListView, lets the user filter them through a
' search panel, and deletes checked rows or sets their status to Used, UnUsed or Suspense. The
' shared field query, together with the queryParams dictionary, holds the SQL for the current
' view. Load, the search panel and the toolbar buttons rewrite it and then call ReadFolder, which
' rebuilds columns and rows from it. Each bulk action takes the auto number from subitem 1 of
' every checked item and runs one statement per row. It then calls ReadFolder again and unticks
' chkall.
Imports MySql.Data.MySqlClient
Imports System.IO
Public Class frmCouponEntryDetails
    Dim str, filename, pname, query, expquery, ext, ClientID As String
    Dim files() As String
    Dim fls(50) As String
    Dim chnl, mes As String
    Private strdttime As String
    Dim strdttime1 As String
    Dim f As FileInfo
    Dim sr As StreamReader
    Dim i, j, k, l, count, no, sum As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim first, flag As Boolean
    Dim operation As Object
    Dim ChannelBal, SimBal, BalanceDiff As String
    Private ans As String
    Private GetAns() As String
    Private RepDelete As Boolean
    ''' <summary>
    ''' Holds the @-named values that ReadFolder binds to query. Every path that replaces query
    ''' clears it first, so only values from the current filter are added to the command.
    ''' </summary>
    Private queryParams As New Dictionary(Of String, Object)
    Private Sub frmCouponEntryDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The default view shows today's entries plus every UnUsed entry whatever its date. The
        ' date is compared as yyyy-MM-dd text, so a row stamped late today formats to the same
        ' string as Now and is included.
        query = "select * from CouponEntry where DATE_FORMAT(CDateTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' or status='UnUsed' order by autono desc"
        expquery = "select AutoNo,Service,Type,Amount,VoucherNo,Sr No,Status,CDatTime,RechargeID,CouponRemark,Remark CouponEntry where  DATE_FORMAT(CDateTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc"
        ' ReadFolder runs before the combo boxes are filled. Each of these calls finishes its
        ' reader before the next command runs on frmcon1.
        ReadFolder()
        FillService()
        FillStatus()
    End Sub
    ''' <summary>
    ''' Adds one left-aligned header of the given width to lsvinbox. It reuses the col field for
    ''' each header.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign() = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds the whole list from query and queryParams and shows the row count in lblRecords.
    ''' Any database error is shown in a message box instead of being raised.
    ''' </summary>
    Private Sub ReadFolder()
        Dim ageint As Object = 0
        Dim timediffint, count As Object
        timediffint = 0
        count = 0
        Try
            first = True
            lsvinbox.View = View.Details
            ' Clear removes both the columns and the items, so the headers have to be recreated on
            ' every refresh.
            lsvinbox.Clear()
            ' The blank first column holds the check box. Items get no text of their own and only
            ' SubItems are added, so database column n lands in subitem n+1. That is why the other
            ' methods read the auto number from SubItems(1).
            CreateColumn("", 50)
            CreateColumn("Auto No", 70)
            CreateColumn("Service", 70)
            CreateColumn("Type", 40)
            CreateColumn("Amount", 70)
            CreateColumn("VoucherNo", 100)
            CreateColumn("Sr No", 100)
            CreateColumn("Status", 70)
            CreateColumn("CurTime", 125)
            CreateColumn("RechargeID", 70)
            CreateColumn("CouponRemark", 70)
            CreateColumn("Remark", 70)

            Dim cmd As MySqlCommand
            cmd = New MySqlCommand(query, frmcon1)
            ' Binds whatever values the search left in queryParams. For the default and all-rows
            ' queries the dictionary is empty and nothing is added.
            For Each prm As KeyValuePair(Of String, Object) In queryParams
                cmd.Parameters.AddWithValue(prm.Key, prm.Value)
            Next
            Dim myreader As MySqlDataReader
            myreader = cmd.ExecuteReader
            While myreader.Read
                li = New ListViewItem
                li.Checked = False
                ' This count is the local Object declared above, which hides the Integer field of
                ' the same name. It ends as the number of rows read.
                count = count + 1
                i = 0
                ' ToString of a DBNull or empty value gives an empty string, and VB treats an
                ' empty string as equal to Nothing. Such values therefore become a single space,
                ' which lsvinbox_ItemChecked later skips when it builds the summary.
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 1
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 2
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 3
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 4
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 5
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 6
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 7
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 8
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 9
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                ' Reading index 10 needs at least eleven columns in the result; any further
                ' columns are ignored. With fewer columns the read throws and the Catch below
                ' reports it, leaving the list only partly filled.
                i = 10
                If myreader(i).ToString <> Nothing Then
                    li.SubItems.Add(myreader(i))
                Else
                    li.SubItems.Add(" ")
                End If
                lsvinbox.Items.Add(li)
            End While
            ' The reader must be closed before another command runs on frmcon1, because a MySQL
            ' connection allows only one open reader at a time.
            myreader.Close()
            lblRecords.Text = count & " Record(s)"
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the service filter with the distinct services from rechargetable, after a "---All---"
    ''' entry that the search treats as no service filter.
    ''' </summary>
    Private Sub FillService()
        cmbservice.Items.Clear()
        Dim cmd As MySqlCommand
        cmd = New MySqlCommand("select distinct(service) from rechargetable order by service", frmcon1)
        Dim reader As MySqlDataReader
        reader = cmd.ExecuteReader
        cmbservice.Items.Add("---All---")
        While reader.Read
            cmbservice.Items.Add(reader("service"))
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' These three values are the same status strings that the Used, UnUsed and Suspense actions
    ''' write.
    ''' </summary>
    Private Sub FillStatus()
        Try
            cmbStatus.Items.Clear()
            cmbStatus.Items.Add("Used")
            cmbStatus.Items.Add("UnUsed")
            cmbStatus.Items.Add("Suspense")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Highlights a checked row and writes its visible values into txtmessage, joined by ";   ".
    ''' Auto No and single-space placeholders are left out.
    ''' </summary>
    Private Sub lsvinbox_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvinbox.ItemChecked
        Dim j As Integer
        If lsvinbox.Items.Item(e.Item.Index).Checked = True Then
            lsvinbox.Items.Item(e.Item.Index).BackColor() = Color.Navy
            lsvinbox.Items.Item(e.Item.Index).ForeColor() = Color.AntiqueWhite
            Dim t As String = ""
            ' Worked example for subitems "", "15", "X", " ", "100". At j=0 the blank text adds
            ' only ";   ". At j=1 that semicolon is removed, leaving three spaces. At j=2 t
            ' becomes "   X;   ", j=3 is skipped, and at j=4 t ends as "   X;   100;   ".
            For j = 0 To lsvinbox.Items.Item(e.Item.Index).SubItems.Count - 1
                If j = 1 Then
                    t = t.Replace(";", "")
                ElseIf lsvinbox.Items.Item(e.Item.Index).SubItems(j).Text = " " Then

                Else
                    t = t & lsvinbox.Items.Item(e.Item.Index).SubItems(j).Text & ";   "
                End If
            Next
            txtmessage.Text = t
        Else
            ' Unticking any row clears the message box, even if other rows are still ticked.
            txtmessage.Text = ""
            lsvinbox.Items.Item(e.Item.Index).BackColor() = Color.White
            lsvinbox.Items.Item(e.Item.Index).ForeColor() = Color.Black
        End If

    End Sub
    Private Sub deletetool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletetool.Click
        DeleteRecords()
    End Sub
    ''' <summary>
    ''' Deletes every checked row by its auto number, but only after the user answers Yes.
    ''' </summary>
    Private Sub DeleteRecords()
        Try
            Dim ans As String
            ans = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = DialogResult.Yes Then
                Dim lsv As ListView.CheckedListViewItemCollection = lsvinbox.CheckedItems
                ' The loop reuses the form's li field. The Text is converted into the Integer
                ' field no, so non-numeric text throws into the Catch. Rows already deleted stay
                ' deleted and the list is not reloaded.
                For Each li In lsv
                    no = li.SubItems(1).Text
                    Dim cmd1 = New MySqlCommand("delete from CouponEntry where autono=" & no, frmcon1)
                    cmd1.ExecuteNonQuery()
                Next
                ' Reloading removes the deleted rows from the list. Unticking chkall afterwards
                ' keeps it in step with the fresh, unticked items.
                ReadFolder()
                chkall.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the search panel with every filter cleared. If the panel is already open it returns at
    ''' once, so entries typed into it are kept.
    ''' </summary>
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        If Panel1.Visible = True Then Exit Sub
        dtpfrom.Value = Now : dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtVno.Clear()
        cmbsertype.Text = "" : cmbservice.Text = ""
        cmbStatus.Text = ""
        txtdtfrom.Focus()
        Panel1.Show()
    End Sub
    ''' <summary>
    ''' Builds a parameterised WHERE clause from the filled-in fields and reloads the list. The flag
    ''' field records whether a condition has already been added, so the next one is preceded by
    ''' "and".
    ''' </summary>
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        If txtdtfrom.Text = "" And txtdtto.Text = "" And cmbsertype.Text = "" And _
            cmbservice.Text = "" And cmbStatus.Text = "" And Trim(txtVno.Text) = "" Then
            MsgBox("Enter Details for Proper Search.", , "Enter Details") : Exit Sub
        Else
            ' Dates are checked only when both boxes are filled. If just one is filled, no date
            ' condition is applied at all.
            If txtdtfrom.Text <> "" And txtdtto.Text <> "" And Not (IsDate(txtdtfrom.Text) And IsDate(txtdtto.Text)) Then
                MsgBox("Enter valid dates for Proper Search.", , "Enter Details") : Exit Sub
            End If
            flag = False
            queryParams.Clear()
            query = "select * from CouponEntry where"
            expquery = "select AutoNo,Service,Type,Amount,VoucherNo,Sr No,Status,CDatTime,RechargeID,CouponRemark,Remark CouponEntry where  Format (CDateTime, 'Short Date') ='" & Now.Date & "' order by autono desc"
            If txtdtfrom.Text <> "" And txtdtto.Text <> "" Then
                If flag = True Then query = query & " and " : expquery = expquery & " and "
                expquery = expquery & " CDateTime between #" & txtdtfrom.Text & "# and  #" & DateAdd(DateInterval.Day, 1, CDate(txtdtto.Text)) & "# "
                query = query & " CDateTime between @dtfrom and @dtto "
                queryParams("@dtfrom") = CDate(txtdtfrom.Text)
                ' The upper bound is the day after the To date, so rows from any time on the To
                ' day are included. For example, From the 1st and To the 3rd binds the 1st at
                ' midnight and the 4th at midnight. Because BETWEEN is inclusive, a row stamped
                ' exactly at midnight on the 4th also matches.
                queryParams("@dtto") = DateAdd(DateInterval.Day, 1, CDate(txtdtto.Text))
                flag = True
            End If
            If cmbservice.Text <> "" And cmbservice.Text <> "---All---" Then
                If flag = True Then query = query & " and " : expquery = expquery & " and "
                query = query & " service = @service "
                queryParams("@service") = cmbservice.Text
                expquery = expquery & " service = '" & cmbservice.Text & "' "
                flag = True
            End If
            If cmbStatus.Text <> "" And cmbStatus.Text <> "---All---" Then
                If flag = True Then query = query & " and " : expquery = expquery & " and "
                query = query & " Status = @status "
                queryParams("@status") = cmbStatus.Text
                expquery = expquery & " Status = '" & cmbStatus.Text & "' "
                flag = True
            End If
            If Trim(txtVno.Text) <> "" Then
                If flag = True Then query = query & " and " : expquery = expquery & " and "
                query = query & " VoucherNo = @vno "
                queryParams("@vno") = Trim(txtVno.Text)
                expquery = expquery & " Vno = '" & Trim(txtVno.Text) & "' "
                flag = True
            End If
            ' The type condition is added last, so it does not set flag; no later condition needs
            ' it.
            If cmbsertype.Text <> "" Then
                If flag = True Then query = query & " and " : expquery = expquery & " and "
                query = query & " type = @type "
                queryParams("@type") = cmbsertype.Text
                expquery = expquery & " type = '" & cmbsertype.Text & "' "
            End If
            ' This case is reached when the only filled field adds no condition, such as a single
            ' date or "---All---". The query would then end in "where", so 1=1 keeps it valid and
            ' every row is listed.
            If flag = False And cmbsertype.Text = "" Then query = query & " 1=1 "
            ' Each condition ends with a space, so "order" can be appended directly.
            query = query & "order by autono  desc"
            expquery = expquery & "order by autono  desc"
            ReadFolder()
            Panel1.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Clears the filter fields but leaves the panel open and the current list unchanged.
    ''' </summary>
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        dtpfrom.Value = Now : dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtVno.Clear()
        cmbsertype.Text = "" : cmbservice.Text = ""
        cmbStatus.Text = ""
        txtdtfrom.Focus()
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Hide()
    End Sub
    ''' <summary>
    ''' Restores the same default view that Load sets up and closes the search panel.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        queryParams.Clear()
        query = "select * from CouponEntry where DATE_FORMAT(CDateTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' or status='UnUsed' order by autono desc"
        expquery = "select AutoNo,Service,Type,Amount,VoucherNo,Sr No,Status,CDatTime,RechargeID,CouponRemark,Remark CouponEntry where  DATE_FORMAT(CDateTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc"
        ReadFolder()
        Panel1.Hide()
    End Sub
    ''' <summary>
    ''' Lists every CouponEntry row, with no filter or parameters.
    ''' </summary>
    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        queryParams.Clear()
        query = "select * from CouponEntry order by autono desc"
        expquery = "select AutoNo,Service,Type,Amount,VoucherNo,Sr No,Status,CDatTime,RechargeID,CouponRemark,Remark CouponEntry order by autono desc"
        ReadFolder()
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Asks for confirmation first. Errors inside operationUsed are reported by that method, and
    ''' anything raised here is silently dropped.
    ''' </summary>
    Private Sub btnUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUsed.Click
        Try
            Dim ans As String
            ans = MessageBox.Show("Do you really want to change status to Used(s)?", "Used", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = DialogResult.Yes Then
                operationUsed()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets status to Used on every checked row and leaves its other columns unchanged. It then
    ''' reloads the list.
    ''' </summary>
    Private Sub operationUsed()
        Try
            Dim lsv As ListView.CheckedListViewItemCollection = lsvinbox.CheckedItems
            For Each li In lsv
                no = li.SubItems(1).Text
                chnl = li.SubItems(6).Text
                Dim cmd1 = New MySqlCommand("update  CouponEntry  set status='Used' where autono=" & no, frmcon1)
                cmd1.ExecuteNonQuery()
            Next
            ReadFolder()
            chkall.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnUnUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnUsed.Click
        Try
            Dim ans As String
            ans = MessageBox.Show("Do you really want to change status to UnUsed(s)?", "UnUsed", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = DialogResult.Yes Then
                operationUnUsed()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Besides setting status to UnUsed, this clears CDateTime to NULL and resets RechargeID and
    ''' both remarks. A NULL CDateTime matches no date filter, but the default view still lists the
    ''' row through its UnUsed status.
    ''' </summary>
    Private Sub operationUnUsed()
        Try
            Dim lsv As ListView.CheckedListViewItemCollection = lsvinbox.CheckedItems
            For Each li In lsv
                no = li.SubItems(1).Text
                Dim cmd1 = New MySqlCommand("update  CouponEntry  set status='UnUsed',CdateTime=NULL,RechargeID='0',CouponRemark='-',Remark='-' where autono=" & no, frmcon1)
                cmd1.ExecuteNonQuery()
            Next
            ReadFolder()
            chkall.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnSuspence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuspence.Click
        Try
            Dim ans As String
            ans = MessageBox.Show("Do you really want to change status to Suspense(s)?", "Suspense", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = DialogResult.Yes Then
                operationSuspense()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets status to Suspense on every checked row, one update per row, and then reloads the list.
    ''' </summary>
    Private Sub operationSuspense()
        Try
            Dim lsv As ListView.CheckedListViewItemCollection = lsvinbox.CheckedItems
            For Each li In lsv
                no = li.SubItems(1).Text
                Dim cmd1 = New MySqlCommand("update  CouponEntry  set status='Suspense' where autono=" & no, frmcon1)
                cmd1.ExecuteNonQuery()
            Next
            ReadFolder()
            chkall.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the picked date into the text box that the search reads. Dates typed by hand are
    ''' accepted too and checked there with IsDate.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub
    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub
    ''' <summary>
    ''' Ticks or unticks every row. Each change fires lsvinbox_ItemChecked, so after ticking all
    ''' rows txtmessage shows the last row's summary, and after unticking them it is empty.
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
End Class
