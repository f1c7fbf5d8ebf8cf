' Searches, pages through and manually completes recharge transactions shown in the form's grid.
' The search button builds a filtered SQL string into the shared query field, plus a parallel
' expquery with a fixed column list. The first, previous, next and last buttons rebuild query from
' the stored date range, the AllClick flag and the channel, with a LIMIT offset taken from pgnum.
' Each of these paths then calls ReadFolder. The checkbox handlers keep a SelectAll checkbox
' hosted in the grid and txtmessage in step with the ticks in column 0, and the transaction-ID
' panel marks one checked timed-out row as Success.
Imports MySql.Data.MySqlClient
Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only while _IsSelectAllChecked is False and only for column 0. Unticking a row clears
    ''' SelectAll and txtmessage. Ticking a row leaves SelectAll checked only if every row in the
    ''' grid is ticked.
    ''' </summary>
    Private Sub DataGridView_CellChecked(ByVal sender As Object, _
     ByVal e As DataGridViewCellEventArgs)

        Dim dgv As DataGridView = CType(sender, DataGridView)
        'handles checkboxcolumncell which is checked
        If _IsSelectAllChecked = False Then
            If e.ColumnIndex = 0 Then
                If dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
                    DirectCast(dgv.Controls("SelectAll"), CheckBox).Checked = False
                    txtmessage.Text = ""
                Else
                    ' Starts True and turns False at the first unticked row. It is then written
                    ' back to SelectAll, so the header box reflects whether all rows are ticked.
                    Dim blnCheck As Boolean = True
                    Dim strString = ""
                    For Each dr As DataGridViewRow In dgv.Rows()
                        ' strString is reset for each ticked row, so txtmessage ends up holding
                        ' only the last ticked row of dgvRecharge. That text is built from columns
                        ' 2 onward, joined with "; ", skipping cells whose value is a single
                        ' space.
                        For z = 0 To dgvRecharge.Rows.Count - 1
                            If dgvRecharge.Item(0, z).Value = True Then
                                strString = ""
                                For i = 1 To dgvRecharge.ColumnCount - 1
                                    ' Column 1 adds nothing to the text. The Replace acts on the
                                    ' string that was just reset.
                                    If i = 1 Then
                                        strString = strString.Replace(";", "")
                                    Else
                                        If dgvRecharge.Item(i, z).Value.ToString() <> " " Then
                                            strString = strString & dgvRecharge.Item(i, z).Value & "; "
                                        End If
                                    End If

                                Next
                            End If
                        Next
                        txtmessage.Text = strString

                        If dr.Cells(0).Value = False Then
                            blnCheck = False
                            Exit For
                        End If
                    Next
                    DirectCast(dgv.Controls("SelectAll"), CheckBox).Checked = blnCheck
                End If

            End If
        End If

    End Sub

    Private Sub DataGridView_CurrentCellDirtyStateChanged( _
     ByVal sender As Object, ByVal e As EventArgs)

        ' A checkbox cell normally keeps its new state as a pending edit until the cell loses
        ' focus. Committing here makes the cell's Value change at once, so the tick is seen
        ' immediately.
        Dim dgv As DataGridView = CType(sender, DataGridView)
        'property will push all of the contents 
        'of the cell into its underlying value
        If TypeOf dgv.CurrentCell Is DataGridViewCheckBoxCell Then
            dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub


    Private Sub cmdsearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' A date box may be left empty, but any text in it must parse as a date. Otherwise the
        ' search stops before anything is built.
        If (txtdtfrom.Text <> "" And Not IsDate(txtdtfrom.Text)) Or (txtdtto.Text <> "" And Not IsDate(txtdtto.Text)) Then MsgBox("Enter a valid Date to Search.", , "Enter Details") : Exit Sub
        'date range search
        If txtdtfrom.Text = "" And txtdtto.Text = "" And cmbsertype.Text = "" And cmbservice.Text = "" And cmbUser.Text = "" And cmbStatus.Text = "" Then
            MsgBox("Enter Details for Proper Search.", , "Enter Details")
        Else
            ' flag records whether a condition has already been appended, so each later condition
            ' is prefixed with " and ". SrchDate tells the paging buttons whether to reuse the
            ' date range.
            flag = False
            SrchDate = False
            query = "select * from " & Switch & " where"
            expquery = "select RechargeMobileNo,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,UserName,SimOrSMS,SendSMS,SMSTo,IpAddress,Auth_key from " & Switch & " where"

            ' The date filter applies only when both dates are filled in; a single date is
            ' ignored. FromDate and ToDate are kept as yyyy-MM-dd strings for the paging buttons.
            ' Comparing DATE_FORMAT(curtime) drops the time of day, so the range includes both end
            ' days.
            If txtdtfrom.Text <> "" And txtdtto.Text <> "" Then
                If flag = True Then
                    query += " and "
                    expquery += " and "
                End If
                SrchDate = True

                ToDate = Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd")
                FromDate = Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd")

                expquery = expquery + " DATE_FORMAT(curtime, '%Y-%m-%d') between '" & FromDate & "' and  '" & ToDate & "'"
                query = query + " DATE_FORMAT(curtime, '%Y-%m-%d') between '" & FromDate & "' and  '" & ToDate & "'"
                flag = True
            End If
            ' The text values are passed through MySqlHelper.EscapeString before being quoted into
            ' the SQL. The "---All---" entry means no filter for service, user and status, but
            ' cmbsertype has no such exclusion.
            If cmbservice.Text <> "" And cmbservice.Text <> "---All---" Then
                If flag = True Then
                    query += " and "
                    expquery += " and "
                End If
                query = query & " service = '" & MySqlHelper.EscapeString(cmbservice.Text) & "' "
                expquery = expquery & " service = '" & MySqlHelper.EscapeString(cmbservice.Text) & "' "
                flag = True
            End If
            If cmbUser.Text <> "" And cmbUser.Text <> "---All---" Then
                If flag = True Then
                    query += " and "
                    expquery += " and "
                End If
                query = query & " UserName = '" & MySqlHelper.EscapeString(cmbUser.Text) & "' "
                expquery = expquery & " UserName = '" & MySqlHelper.EscapeString(cmbUser.Text) & "' "
                flag = True
            End If

            If cmbStatus.Text <> "" And cmbStatus.Text <> "---All---" Then
                If flag = True Then
                    query += " and "
                    expquery += " and "
                End If
                query = query & " Status = '" & MySqlHelper.EscapeString(cmbStatus.Text) & "' "
                expquery = expquery & " Status = '" & MySqlHelper.EscapeString(cmbStatus.Text) & "' "
                flag = True
            End If


            If Trim(txtMob.Text) <> "" Then
                If flag = True Then
                    query += " and "
                    expquery += " and "
                End If
                query = query & " RechargeMobileNo = '" & MySqlHelper.EscapeString(Trim(txtMob.Text)) & "' "
                expquery = expquery & " RechargeMobileNo = '" & MySqlHelper.EscapeString(Trim(txtMob.Text)) & "' "
                flag = True
            End If

            If cmbsertype.Text <> "" Then
                If flag = True Then
                    query += " and "
                    expquery += " and "
                End If
                query = query & " sertype = '" & MySqlHelper.EscapeString(cmbsertype.Text) & "' "
                expquery = expquery & " sertype = '" & MySqlHelper.EscapeString(cmbsertype.Text) & "' "
                flag = True
            End If


            ' The channel condition is always added last. With no earlier filter, it directly
            ' follows the trailing " where", giving "where channel = 'n' order by autono desc
            ' Limit L", so the newest autono values come first.
            query = query & If(flag, " and", "") & " channel = '" & recharge_info_channel_no & "' order by autono  desc Limit " & LimitCount
            expquery = expquery & If(flag, " and", "") & " channel = '" & recharge_info_channel_no & "'  order by autono  desc Limit " & LimitCount

            ' ReadFolder runs only after query and expquery have both been set. The search panel
            ' is then hidden.
            ReadFolder()
            Panel1.Hide()
        End If
    End Sub

    Private Sub cmdreset_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        ' Only the date pickers, the date boxes and the two service combos are reset. The user,
        ' status and mobile filters keep their values.
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        cmbsertype.Text = ""
        cmbservice.Text = ""
        txtdtfrom.Focus()
    End Sub

    Private Sub cmdcancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Hide()
    End Sub

    Private Sub dtpfrom_CloseUp_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp

        ' The picker's displayed text is copied into the box that the search validates with
        ' IsDate.
        txtdtfrom.Text = dtpfrom.Text
    End Sub

    Private Sub dtpto_CloseUp_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp

        txtdtto.Text = dtpto.Text
    End Sub

    ''' <summary>
    ''' Paging uses pgnum, LimitCount, count, totpg and totrow. Each paging query is rebuilt from
    ''' scratch, so of the search filters only the date range survives, via SrchDate. Without a date
    ''' search or AllClick, it shows only today's records.
    ''' </summary>
    Private Sub cmdfirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdfirst.Click
        Try
            pgnum = 1
            ' With LimitCount 50 and count 120, the label reads "1 To & 50". With count 30, it
            ' reads "1 To & 30".
            If count >= LimitCount Then
                lblrec.Text = "1 To & " & (pgnum * LimitCount)
            Else
                lblrec.Text = "1 To & " & count
            End If

            If SrchDate = True Then
                query = "Select * from " & Switch & " where DATE_FORMAT(curtime, '%Y-%m-%d') between '" + Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") + "' and  '" + Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") + "' and Channel = '" & recharge_info_channel_no & "' order by autono desc limit 0," & LimitCount
            ElseIf AllClick = True Then
                query = "Select * from " & Switch & " where Channel = '" & recharge_info_channel_no & "' order by autono desc limit 0," & LimitCount
            Else
                query = "Select * from " & Switch & " where Channel = '" & recharge_info_channel_no & "' and DATE_FORMAT(curtime, '%Y-%m-%d')= '" + Convert.ToDateTime(Now()).ToString("yyyy-MM-dd") + "' order by autono desc limit 0," & LimitCount
            End If
            ReadFolder()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdprevious.Click
        Try
            ' On page 1, pgnum and the label are left unchanged, but the query for page 1 is still
            ' rebuilt.
            If pgnum > 1 Then
                pgnum = pgnum - 1
                lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & pgnum * LimitCount
            End If

            If SrchDate = True Then
                ' The offset is (pgnum - 1) * LimitCount. With LimitCount 50 and pgnum 2, this
                ' gives "limit 50,50" and the label "51 To & 100".
                query = "Select * from " & Switch & " where DATE_FORMAT(curtime, '%Y-%m-%d') between '" + Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") + "' and  '" + Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") + "' and Channel = '" & recharge_info_channel_no & "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            ElseIf AllClick = True Then
                query = "Select * from " & Switch & " where Channel = '" & recharge_info_channel_no & "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            Else
                query = "Select * from " & Switch & " where Channel = '" & recharge_info_channel_no & "' and DATE_FORMAT(curtime, '%Y-%m-%d')= '" + Convert.ToDateTime(Now()).ToString("yyyy-MM-dd") + "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            End If

            ' Since pgnum never drops below 1, the offset is at least 0, so page 1 is reloaded
            ' too.
            If (pgnum - 1) * LimitCount >= 0 Then
                ReadFolder()
            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click
        Try
            ' pgnum stops at totpg. On the last page, the label ends at totrow instead of a full
            ' page. For example, with LimitCount 50, totpg 3 and totrow 120, moving to page 3
            ' shows "101 To & 120" and queries "limit 100,50".
            If pgnum < totpg Then
                pgnum = pgnum + 1

                If pgnum = totpg Then
                    If pgnum = totpg Then
                        lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & totrow
                    Else
                        lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & pgnum * LimitCount
                    End If
                ElseIf pgnum < totpg Then
                    If pgnum = totpg Then
                        lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & count
                    Else
                        lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & pgnum * LimitCount
                    End If
                End If

            End If


            If SrchDate = True Then
                query = "Select * from " & Switch & " where DATE_FORMAT(curtime, '%Y-%m-%d') between '" + Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") + "' and  '" + Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") + "' and Channel = '" & recharge_info_channel_no & "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            ElseIf AllClick = True Then
                query = "Select * from " & Switch & " where Channel = '" & recharge_info_channel_no & "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            Else
                query = "Select * from " & Switch & " where Channel = '" & recharge_info_channel_no & "' and DATE_FORMAT(curtime, '%Y-%m-%d')= '" + Convert.ToDateTime(Now()).ToString("yyyy-MM-dd") + "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            End If

            ' The offset is greater than 0 only from page 2 onward. When the grid has a single
            ' page, Next never reloads.
            If (pgnum - 1) * LimitCount > 0 Then
                ReadFolder()
            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdlast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdlast.Click
        Try
            ' Jumps straight to totpg. When count is below LimitCount, the label falls back to the
            ' single-page form.
            pgnum = totpg
            If count >= LimitCount Then
                lblrec.Text = ((pgnum - 1) * LimitCount) + 1 & " To & " & totrow
            Else
                lblrec.Text = "1 To & " & count
            End If


            If SrchDate = True Then
                query = "Select * from " & Switch & " where DATE_FORMAT(curtime, '%Y-%m-%d') between '" + Convert.ToDateTime(FromDate).ToString("yyyy-MM-dd") + "' and  '" + Convert.ToDateTime(ToDate).ToString("yyyy-MM-dd") + "' and Channel = '" & recharge_info_channel_no & "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            ElseIf AllClick = True Then
                query = "Select * from " & Switch & " where Channel = '" & recharge_info_channel_no & "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            Else
                query = "Select * from " & Switch & " where Channel = '" & recharge_info_channel_no & "' and DATE_FORMAT(curtime, '%Y-%m-%d')= '" + Convert.ToDateTime(Now()).ToString("yyyy-MM-dd") + "' order by autono desc limit " & (pgnum - 1) * LimitCount & "," & LimitCount
            End If

            ' With totpg 1 the offset is 0, so ReadFolder is not called.
            If (pgnum - 1) * LimitCount > 0 Then
                ReadFolder()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Walks the grid for a ticked row whose column 7 reads "timeout" in any letter case. For that
    ''' row it sets status to Success and TransId to txtTransMain in rechargetable, matching the
    ''' channel from column 6 and the autono from column 1.
    ''' </summary>
    Private Sub btnTransMain_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransMain.Click
        Try

            Dim IsSuccessM, status As Integer
            Dim MSgTime As String
            IsSuccessM = 0
            For i = 0 To dgvRecharge.Rows.Count - 1
                If dgvRecharge.Item(0, i).Value = True Then
                    no = dgvRecharge.Item(1, i).Value
                    chnl = dgvRecharge.Item(6, i).Value
                    status = dgvRecharge.Item(5, i).Value
                    MSgTime = dgvRecharge.Item(7, i).Value
                    If LCase(MSgTime) = "timeout" Then

                        ' The update and the notify insert share one connection, which is opened
                        ' and disposed for this row only.
                        Using con1 As New MySqlConnection(ConStr1)
                            con1.Open()
                            Using cmd As New MySqlCommand("update  rechargetable  set status='Success',TransId=@TransId where channel=@channel and autono=" & no, con1)
                                cmd.Parameters.AddWithValue("@TransId", txtTransMain.Text)
                                cmd.Parameters.AddWithValue("@channel", chnl)
                                cmd.ExecuteNonQuery()
                            End Using

                            ' A failed notify insert does not undo the update. The error text is
                            ' inserted at the front of ErrorLogTab, and the separator line is then
                            ' inserted in front of it, so the newest entry appears first.
                            Try
                                Using cmd As New MySqlCommand("insert into notify values (" & no & ", false, '' )", con1)
                                    cmd.ExecuteNonQuery()

                                End Using
                            Catch ex As Exception
                                ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Error Duplicate Entry in Notify while Operation Success :" & ex.Message & ex.StackTrace & vbNewLine)
                                ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                            End Try
                        End Using
                        IsSuccessM += 1
                    End If



                End If
                ' The loop ends after the first successful update, so at most one row is marked
                ' per click. Rows that are ticked but not timed out are skipped.
                If IsSuccessM >= 1 Then Exit For
            Next
            ' The grid is reloaded with the current query and the transaction-ID panel is closed,
            ' whether or not a row was updated.
            ReadFolder()
            GbTxidMain.Visible = False
        Catch ex As Exception
            ' Shows the inner exception when there is one, otherwise the exception's own message,
            ' followed by the stack trace.
            MsgBox(If(ex.InnerException Is Nothing, ex.Message, ex.InnerException.ToString) & ex.StackTrace)
        End Try
    End Sub
    Private Sub btnTransMainCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransMainCancel.Click
        ' Closes the transaction-ID panel without changing any rows.
        GbTxidMain.Visible = False

    End Sub
End Class
