' Lists recharge complaints joined with their recharge records in a checkbox ListView, and lets
' the user filter, delete or reopen them. Every view follows one path: a handler stores a SQL text
' in SrchComInfo, plus placeholder values in SrchParams for searches, then calls ReadFolder, which
' rebuilds the columns and rows from that query. The default query caps rows at LimitCount, while
' the show-all and search queries have no limit. The delete and reopen handlers read the complaint
' number and status back from fixed sub-item positions of the checked rows, so those positions
' depend on the order of the select list.
Imports MySql.Data.MySqlClient

Public Class frmComplain
    ''' <summary>
    ''' Holds the row being built in ReadFolder, and is also reused as the loop variable when the
    ''' delete and reopen handlers walk the checked rows.
    ''' </summary>
    Dim li As ListViewItem
    Dim ComplainINfoSrch As ColumnHeader
    Dim SrchComInfo As String
    Dim SrchParams As New Dictionary(Of String, String)
    Dim expquery As String
    ''' <summary>
    ''' Tells cmdsearch whether a condition is already in the where clause, so the next one is
    ''' prefixed with " and ".
    ''' </summary>
    Dim flag As Boolean
    Private Sub frmComplain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Default view: the newest complaints first, capped at LimitCount rows, with each
        ' complaint matched to its recharge by rechargeid = AutoNo.
        SrchComInfo = "select complaindetail.AutoNo,complaindetail.RechargeId,complaindetail.Status,complaindetail.ComplaintRemark,complaindetail.ResolveRemark,complaindetail.CreatedBy,complaindetail.ComplaintDate,complaindetail.ResolvedDate,RechargeTable.Username, RechargeTable.RechargeMobileno , RechargeTable.Amount,RechargeTable.Service,RechargeTable.SerType, RechargeTable.Status, RechargeTable.CurTime  from complaindetail,RechargeTable where complaindetail.rechargeid = RechargeTable.AutoNo Order By  " + "complaindetail.AutoNo desc limit " & LimitCount & ""

        ReadFolder()
        Panel1.Hide()
        FillService()
        FillStatus()
    End Sub
   
    ''' <summary>
    ''' Runs whatever query is in SrchComInfo with the parameters in SrchParams, then replaces the
    ''' list's columns and rows with the result.
    ''' </summary>
    Private Sub ReadFolder()
        Dim i, c As Integer
        Dim cnt As Integer = 0
        Dim j As Integer = 0
        Dim rc As Object = 0
        Try
            lsvinbox.View = View.Details
            ' Clear removes columns as well as items, so the columns are created again on every
            ' call and cannot pile up.
            lsvinbox.Clear()
            ' The blank first column shows the item's own empty text and its check box. Data
            ' columns start at sub-item 1.
            ComplainInfoCreateColumn("", 25)
            ComplainInfoCreateColumn("Auto No", 70)
            ComplainInfoCreateColumn("RechargeId", 70)
            ComplainInfoCreateColumn("Status", 70)
            ComplainInfoCreateColumn("ComplaintRemark", 150)
            ComplainInfoCreateColumn("ResolveRemark", 150)
            ComplainInfoCreateColumn("ComplainBy", 100)
            ComplainInfoCreateColumn("ComplaintDate", 145)
            ComplainInfoCreateColumn("ResolvedDate", 145)
            ComplainInfoCreateColumn("UserName", 100)
            ComplainInfoCreateColumn("RechargeMobileNo", 100)
            ComplainInfoCreateColumn("Amount", 70)
            ComplainInfoCreateColumn("Service", 70)
            ComplainInfoCreateColumn("serviceType", 50)
            ComplainInfoCreateColumn("RechargeStatus", 100)
            ComplainInfoCreateColumn("RechargeTime", 145)
            Dim cmd1 As New MySqlCommand(SrchComInfo, frmcon1)
            ' Binds each stored placeholder value by name. A leftover entry whose name is not in
            ' the query text is simply not referenced.
            For Each prm As KeyValuePair(Of String, String) In SrchParams
                cmd1.Parameters.AddWithValue(prm.Key, prm.Value)
            Next
            Dim dtr1 As MySqlDataReader = cmd1.ExecuteReader
            While dtr1.Read()
                ' A new item already has one sub-item, its empty text, so the 15 values added
                ' below land at indices 1 to 15. AutoNo ends up at 1 and the complaint Status at
                ' 3, which the delete and pending handlers rely on.
                li = New ListViewItem
                li.Checked = False
                rc += 1
                i = 0
                ' A database null gives an empty string from ToString, and VB compares Nothing as
                ' an empty string, so null columns show a single space. The same test repeats for
                ' columns 0 to 14.
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 1
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 2
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 3
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 4
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 5
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 6
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 7
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 8
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 9
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 10
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 11
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 12
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 13
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 14
                If dtr1(i).ToString <> Nothing Then
                    li.SubItems.Add(dtr1(i))
                Else
                    li.SubItems.Add(" ")
                End If

                lsvinbox.Items.Add(li)
            End While
            ' The reader must be closed before any other command can run on the shared frmcon1
            ' connection.
            dtr1.Close()
        Catch ex As Exception
            ' Any failure while building columns or reading rows is shown with its stack trace
            ' rather than raised. Rows added before the failure stay in the list.
            MsgBox(ex.Message + vbNewLine + ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Creates a left-aligned column with caption s and width w in pixels. The ComplainINfoSrch
    ''' field holds only the most recently created header.
    ''' </summary>
    Private Sub ComplainInfoCreateColumn(ByVal s As String, ByVal w As Int32)
        ComplainINfoSrch = New ColumnHeader
        ComplainINfoSrch.Text = s
        ComplainINfoSrch.Width = w
        ComplainINfoSrch.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(ComplainINfoSrch)
    End Sub
     
    Private Sub FillService()
        cmbservice.Items.Clear()
        Dim cmd As New MySqlCommand("select distinct(service) from GlobalService order by service", frmcon1)
        Dim dtr As MySqlDataReader = cmd.ExecuteReader()
        ' "---All---" is the first entry. cmdsearch treats it, like empty text, as no service
        ' filter.
        cmbservice.Items.Add("---All---")
        While dtr.Read
            cmbservice.Items.Add(dtr("service"))
        End While
        dtr.Close()
    End Sub
    Private Sub FillStatus()
        cmbStatus.Items.Clear()
        cmbStatus.Items.Add("---All---")
        ' These two values match the complaint statuses that btnPending compares against and
        ' writes.
        cmbStatus.Items.Add("Pending")
        cmbStatus.Items.Add("Solved")
    End Sub
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        ' Fields are reset only when the panel is opened, so reopening an open panel keeps its
        ' input. txtMob is not cleared here, unlike in cmdreset.
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            cmbsertype.Text = ""
            cmbservice.Text = ""
            cmbStatus.Text = ""
            txtdtfrom.Focus()
            Panel1.Show()
        End If
    End Sub
    
    Private Sub deletetool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletetool.Click
        Try
            Dim sMsg As String
            sMsg = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If sMsg = vbYes Then
                Dim SqlStr As String
                Dim tno As Integer
                Dim chkd As ListView.CheckedListViewItemCollection
                chkd = lsvinbox.CheckedItems
                ' The module-level li is reused as the loop variable. The checked rows are read
                ' before any delete, and the list is rebuilt only after the loop.
                For Each li In chkd
                    ' Sub-item 1 holds AutoNo, and its text is converted to Integer for the where
                    ' clause.
                    tno = li.SubItems(1).Text
                    SqlStr = "delete from complaindetail where autono=" & tno
                    Dim cmd1 As New MySqlCommand(SqlStr, frmcon1)
                    cmd1.ExecuteNonQuery()
                Next
                ' Reloads with the current SrchComInfo and SrchParams, so an active search stays
                ' applied after the delete.
                ReadFolder()
                chkall.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        ' Restores the default capped query. SrchParams is left as it is, but this query has no
        ' placeholders to use it.
        SrchComInfo = "select complaindetail.AutoNo,complaindetail.RechargeId,complaindetail.Status,complaindetail.ComplaintRemark,complaindetail.ResolveRemark,complaindetail.CreatedBy,complaindetail.ComplaintDate,complaindetail.ResolvedDate,RechargeTable.Username, RechargeTable.RechargeMobileno , RechargeTable.Amount,RechargeTable.Service,RechargeTable.SerType, RechargeTable.Status, RechargeTable.CurTime  from complaindetail,RechargeTable where complaindetail.rechargeid = RechargeTable.AutoNo Order By  " + "complaindetail.AutoNo desc limit " & LimitCount & ""
        ReadFolder()
        Panel1.Hide()
    End Sub

    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        ' Same query as the default one, but without the LIMIT, so every complaint is listed.
        SrchComInfo = "select complaindetail.AutoNo,complaindetail.RechargeId,complaindetail.Status,complaindetail.ComplaintRemark,complaindetail.ResolveRemark,complaindetail.CreatedBy,complaindetail.ComplaintDate,complaindetail.ResolvedDate,RechargeTable.Username, RechargeTable.RechargeMobileno , RechargeTable.Amount,RechargeTable.Service,RechargeTable.SerType, RechargeTable.Status, RechargeTable.CurTime  from complaindetail,RechargeTable where complaindetail.rechargeid = RechargeTable.AutoNo Order By  " + "complaindetail.AutoNo desc"

        ReadFolder()
        Panel1.Hide()
    End Sub

    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' A date box may be empty, but if it has text that text must parse as a date. Otherwise
        ' the search stops before any query is built.
        If (txtdtfrom.Text <> "" And Not IsDate(txtdtfrom.Text)) Or (txtdtto.Text <> "" And Not IsDate(txtdtto.Text)) Then MsgBox("Enter a valid Date to Search.", , "Enter Details") : Exit Sub
        ' The search needs at least one date box filled. A date condition is added further down
        ' only when both are filled.
        If txtdtfrom.Text = "" And txtdtto.Text = "" Then
            MsgBox("Enter Details for Proper Search.", MsgBoxStyle.OkOnly, "Enter Details")
        Else
            flag = False
            ' Clearing the parameters and flag first means no value or connector is carried over
            ' from a previous search.
            SrchParams.Clear()
            SrchComInfo = "select complaindetail.AutoNo,complaindetail.RechargeId,complaindetail.Status,complaindetail.ComplaintRemark,complaindetail.ResolveRemark,complaindetail.CreatedBy,complaindetail.ComplaintDate,complaindetail.ResolvedDate,RechargeTable.Username, RechargeTable.RechargeMobileno , RechargeTable.Amount,RechargeTable.Service,RechargeTable.SerType, RechargeTable.Status, RechargeTable.CurTime  from complaindetail,RechargeTable where"
            expquery = "select RechargeMobileNo,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,UserName,SimOrSMS,SendSMS,SMSTo,IpAddress from rechargetable where"

            If txtdtfrom.Text <> "" And txtdtto.Text <> "" Then
                If flag = True Then
                    SrchComInfo = SrchComInfo + " and "
                End If
                SrchComInfo = SrchComInfo + " complaindetail.complaintdate between @dtfrom and @dtto "
                ' The from-date text is passed as typed. Because BETWEEN includes its upper bound,
                ' the to-date is moved one day ahead as yyyy-MM-dd, so complaints made during the
                ' whole to-day match: a to-date of day D becomes midnight at the start of D+1.
                SrchParams("@dtfrom") = txtdtfrom.Text
                SrchParams("@dtto") = DateAdd(DateInterval.Day, 1, CDate(txtdtto.Text)).ToString("yyyy-MM-dd")
                flag = True
            End If

            ' Example: service X and status Pending build "where rechargetable.service = @service
            ' and complaindetail.Status = @status and complaindetail.rechargeid =
            ' RechargeTable.AutoNo ...".
            If cmbservice.Text <> "" And cmbservice.Text <> "---All---" Then
                If flag = True Then
                    SrchComInfo = SrchComInfo + " and "
                End If
                SrchComInfo = SrchComInfo + " rechargetable.service = @service "
                SrchParams("@service") = cmbservice.Text
                flag = True
            End If
            If cmbStatus.Text <> "" And cmbStatus.Text <> "---All---" Then
                If flag = True Then
                    SrchComInfo = SrchComInfo + " and "
                End If
                SrchComInfo = SrchComInfo + " complaindetail.Status = @status "
                SrchParams("@status") = cmbStatus.Text
                flag = True
            End If
            ' The mobile number is trimmed both for the empty test and for the value that is
            ' bound.
            If Trim(txtMob.Text) <> "" Then
                If flag = True Then
                    SrchComInfo = SrchComInfo + " and "
                End If
                SrchComInfo = SrchComInfo + " rechargetable.RechargeMobileNo = @mobile "
                SrchParams("@mobile") = Trim(txtMob.Text)
                flag = True
            End If
            ' This clause sets flag too, so the join that follows is joined with " and ".
            If cmbsertype.Text <> "" Then
                If flag = True Then
                    SrchComInfo = SrchComInfo + " and "
                End If
                SrchComInfo = SrchComInfo + " rechargetable.sertype = @sertype "
                SrchParams("@sertype") = cmbsertype.Text
                flag = True
            End If
            ' The join condition goes last, after " and " when an earlier condition is already in
            ' the where clause. Search results have no LIMIT.
            If flag = True Then
                SrchComInfo = SrchComInfo + " and "
            End If
            SrchComInfo = SrchComInfo + " complaindetail.rechargeid = RechargeTable.AutoNo Order By  " + "complaindetail.AutoNo desc"
            
            ' ReadFolder runs the new where clause with the parameters gathered above, and the
            ' panel closes once the list is refreshed.
            ReadFolder()
            Panel1.Hide()
        End If

    End Sub

    Private Sub dtpfrom_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        ' Copies the picker's text into the box that cmdsearch checks and binds. The picker's
        ' value itself is never read.
        txtdtfrom.Text = dtpfrom.Text
    End Sub
    Private Sub dtpto_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub
    
    ''' <summary>
    ''' For each checked row, a Solved complaint is reopened after its own confirmation. Any other
    ''' status only gets a message. The list then returns to the default view.
    ''' </summary>
    Private Sub btnPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPending.Click
        Try
            Dim SqlStr As String
            Dim tno As Integer
            Dim status As String
            Dim cfm As String
            Dim chkd As ListView.CheckedListViewItemCollection
            chkd = lsvinbox.CheckedItems
            For Each li In chkd
                tno = li.SubItems(1).Text
                ' Sub-item 3 is complaint Status, not RechargeStatus, because the select list puts
                ' complaint columns first.
                status = li.SubItems(3).Text
                If status = "Solved" Then
                    cfm = MessageBox.Show("Really  want Change to Pending Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If cfm = vbYes Then
                        ' Reopening sets status to Pending and overwrites ResolveRemark with "-".
                        ' ResolvedDate is not changed.
                        SqlStr = "update complaindetail set status='Pending',ResolveRemark='-' where autono=" & tno
                        Dim cmd1 As New MySqlCommand(SqlStr, frmcon1)
                        cmd1.ExecuteNonQuery()
                        MsgBox("Record Updated")
                    End If
                Else
                    MsgBox("Only Record with Status Solved can be done to Pending")
                End If
            Next
            ' Returns to the default capped view, so an active search is dropped after reopening,
            ' unlike after a delete.
            SrchComInfo = "select complaindetail.AutoNo,complaindetail.RechargeId,complaindetail.Status,complaindetail.ComplaintRemark,complaindetail.ResolveRemark,complaindetail.CreatedBy,complaindetail.ComplaintDate,complaindetail.ResolvedDate,RechargeTable.Username, RechargeTable.RechargeMobileno , RechargeTable.Amount,RechargeTable.Service,RechargeTable.SerType, RechargeTable.Status, RechargeTable.CurTime  from complaindetail,RechargeTable where complaindetail.rechargeid = RechargeTable.AutoNo Order By  " + "complaindetail.AutoNo desc limit " & LimitCount & ""
            ReadFolder()
            chkall.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + ex.StackTrace, , "Error")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Resets every search field, including the mobile box, but keeps the panel open and does not
    ''' query.
    ''' </summary>
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        cmbsertype.Text = ""
        cmbservice.Text = ""
        cmbStatus.Text = ""
        txtMob.Clear()
        txtdtfrom.Focus()
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' Hides the panel without querying, so the list keeps its last results.
        Panel1.Hide()
    End Sub
 
End Class
