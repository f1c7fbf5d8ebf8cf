Imports MySql.Data.MySqlClient

Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

#Region "Status changes with their handlers"

    ''' <summary>
    ''' Every handler in this region calls this before it changes anything. It returns True only for
    ''' Yes, so No or closing the box leaves the data unchanged.
    ''' </summary>
    Private Function Confirmed(ByVal question As String) As Boolean
        Return MessageBox.Show(question, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Private Sub btnFtoSwithNotify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFtoSwithNotify.Click
        If Confirmed("Do you really want to change status Fail to Success?") Then operationF2SWithNotify()
    End Sub

    ''' <summary>Success to Failed with its refund, as without notification, then the Notify row is sent again.</summary>
    Private Sub btnStoFwithNotify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStoFwithNotify.Click
        If Not Confirmed("Do you really want to change status Success to Fail(ed)?") Then Return
        ' The record numbers are taken before the change. The Notify step then uses the rows that
        ' read success when the user clicked, whatever the grid shows after
        ' operationS2FWithOutNotify ends with ReadFolder.
        Dim changed As List(Of String) = CheckedRows("success").Select(Function(r) CStr(r.Cells(1).Value)).ToList()
        operationS2FWithOutNotify()
        Using con As New MySqlConnection(ConStr1)
            con.Open()
            For Each autoNo As String In changed
                ' For a new autono this inserts an unread Notify row. If the key already exists,
                ' it only resets ReadMsg to False, so clicking again does not fail on a duplicate.
                Using cmd As New MySqlCommand("insert into notify values (@autono, false, '') on duplicate key update ReadMsg=False", con)
                    cmd.Parameters.AddWithValue("@autono", autoNo)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>The checked rows whose status is the one given.</summary>
    Private Function CheckedRows(ByVal status As String) As List(Of DataGridViewRow)
        ' Cells(0) is the tick box and Cells(7) is the status. LCase makes the match
        ' case-insensitive, so callers pass the status in lower case, such as "inprocess".
        Return dgvRecharge.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(0).Value = True AndAlso LCase(r.Cells(7).Value) = status).ToList()
    End Function

    ''' <summary>
    ''' Changes the checked rows of one status: the new status (Manually), the user's Recharge debit and the channel
    ''' balance when the recharge is now charged, and a Notify row when the new status is final.
    ''' </summary>
    Private Sub ChangeStatus(ByVal fromStatus As String, ByVal toStatus As String, ByVal charge As Boolean, ByVal notify As Boolean)
        Try
            ' Each row opens its own connection. An exception anywhere jumps to the outer Catch,
            ' so rows already done stay changed, later rows are untouched and ReadFolder is
            ' skipped.
            For Each row As DataGridViewRow In CheckedRows(fromStatus)
                ' no and chnl are not locals, so after the loop they still hold the last processed
                ' row's values.
                no = row.Cells(1).Value
                chnl = row.Cells(6).Value
                ' The implicit conversion to Integer rounds a fractional amount before it is
                ' credited or subtracted.
                Dim Amount As Integer = row.Cells(5).Value
                Using con As New MySqlConnection(ConStr1)
                    con.Open()
                    Using cmd As New MySqlCommand("update  rechargetable  set smstext='Manually',status=@status where channel=@chnl and autono=" & no, con)
                        cmd.Parameters.AddWithValue("@status", toStatus)
                        cmd.Parameters.AddWithValue("@chnl", chnl)
                        cmd.ExecuteNonQuery()
                    End Using
                    If charge Then
                        CrCrossCheck = False
                        ' The credit goes to the user in column 19, with the record number as its
                        ' reference.
                        ObjFunction.CreditDebitWithBalance("Cr", row.Cells(19).Value, "Recharge", "", Amount, row.Cells(2).Value & "*" & row.Cells(3).Value & "*" & Amount, no)
                        ' This subtraction must come before the next statement. That statement
                        ' copies the channel's new balance into the recharge row through a
                        ' subquery, so 400 less an amount of 25 stores 375.
                        Using cmd As New MySqlCommand("update ChannelBalance set Balance = Balance - " & Amount & " where ChannelId = @chnl", con)
                            cmd.Parameters.AddWithValue("@chnl", chnl)
                            cmd.ExecuteNonQuery()
                        End Using
                        Using cmd As New MySqlCommand("update rechargetable set ChannelBalance = (select Balance from ChannelBalance where ChannelId = @chnl) where autono=@autono", con)
                            cmd.Parameters.AddWithValue("@chnl", chnl)
                            cmd.Parameters.AddWithValue("@autono", no)
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                    If notify Then
                        Try
                            ' This plain insert throws on a duplicate autono. The Catch keeps that
                            ' from undoing the status and money steps above and lets the loop go
                            ' on to the next row.
                            Using cmd As New MySqlCommand("insert into notify values (" & no & ", false, '' )", con)
                                cmd.ExecuteNonQuery()
                            End Using
                        Catch ex As Exception
                            ' The message is put at the front of ErrorLogTab, so the newest entry
                            ' comes first.
                            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Error Duplicate Entry in Notify while " & fromStatus & " To " & toStatus & " :" & ex.Message & vbCrLf)
                        End Try
                    End If
                End Using
            Next
            ReadFolder()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnInProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInProcess.Click
        ' No charge is made here, but a Notify row is added.
        If Confirmed("Do you really want to change status InProcess to Failed?") Then ChangeStatus("inprocess", "Failed", False, True)
    End Sub

    Private Sub btnInpToSuccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInpToSuccess.Click
        If Confirmed("Do you really want to change status InProcess to Success?") Then ChangeStatus("inprocess", "Success", True, True)
    End Sub

    Private Sub btnInpToTimeout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInpToTimeout.Click
        ' The recharge is charged but gets no Notify row.
        If Confirmed("Do you really want to change status InProcess to Timeout?") Then ChangeStatus("inprocess", "Timeout", True, False)
    End Sub

    ''' <summary>Sends the checked rows of one status again: back to Pending, counting Reprocess_Count.</summary>
    Private Sub Resend(ByVal fromStatus As String)
        ' One connection serves every row here, unlike ChangeStatus, which opens one per row.
        Using con As New MySqlConnection(ConStr1)
            con.Open()
            For Each row As DataGridViewRow In CheckedRows(fromStatus)
                ' No money moves. The row goes back to Pending, and each resend adds one to
                ' ReProcess_Count, so 2 becomes 3.
                Using cmd As New MySqlCommand("update rechargetable set status='Pending', ReProcess_Count=ReProcess_Count+1 where channel=@chnl and autono=@autono", con)
                    cmd.Parameters.AddWithValue("@chnl", row.Cells(6).Value)
                    cmd.Parameters.AddWithValue("@autono", row.Cells(1).Value)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        ReadFolder()
    End Sub

    Private Sub btnReProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReProcess.Click
        If Confirmed("Do you really want to send the Timeout(s) again?") Then Resend("timeout")
    End Sub

    Private Sub btnResendFail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResendFail.Click
        If Confirmed("Do you really want to send the Failed(s) again?") Then Resend("failed")
    End Sub

#End Region

#Region "Auto Correction 2"

    ''' <summary>
    ''' Display5 for a window of n + 1 of today's rows of the channel: Success, Timeouts, Success. The drop of the
    ''' sim balance across the window decides which Timeouts went through (Success) and which did not (Failed,
    ''' refunded); each decision is confirmed first.
    ''' </summary>
    Sub DynamicDisplay(ByVal chnl As String, ByVal n As String)
        Dim cnt As Integer = CInt(n)
        Dim rows As New List(Of String())
        Using Con As New MySqlConnection(ConStr1)
            ' Only today's rows of the channel are read, oldest first. Each row is kept as seven
            ' strings: AutoNo, mobile, service, amount, status, sim balance and user name, at
            ' indexes 0 to 6.
            Using cmd As New MySqlCommand("select AutoNo,RechargeMobileNo,Service,Amount,Status,SimBalance,UserName from rechargetable where channel=@chnl and DATE_FORMAT(CurTime, '%Y-%m-%d')=@day order by autono", Con)
                cmd.Parameters.AddWithValue("@chnl", chnl)
                cmd.Parameters.AddWithValue("@day", Now.ToString("yyyy-MM-dd"))
                Con.Open()
                Using dr As MySqlDataReader = cmd.ExecuteReader
                    Do While dr.Read
                        rows.Add(Enumerable.Range(0, 7).Select(Function(c) dr(c).ToString).ToArray())
                    Loop
                End Using
            End Using
        End Using
        Dim count, item, flg As Integer
        ' Windows of cnt + 1 consecutive rows slide from the newest start to the oldest. With 10
        ' rows and cnt 3, start runs from 6 to 0, and the first window is rows 6 to 9. With fewer
        ' than cnt + 1 rows the loop does not run.
        For start As Integer = rows.Count - cnt - 1 To 0 Step -1
            ' Newest first, as Display5 reads them: index 0 and index cnt are the two Successes.
            Dim window As String()() = rows.Skip(start).Take(cnt + 1).Reverse().ToArray()
            ' Only windows whose statuses CheckStatus accepts are counted or changed.
            If Not CheckStatus(window.Select(Function(r) r(4)).ToArray()) Then Continue For
            count += 1
            Dim dramt As String() = window.Select(Function(r) r(3)).ToArray()
            ' spent is the older Success's sim balance less the newest Success's. For example, 500
            ' and 380 give 120.
            Dim spent As Double = Val(window(cnt)(5)) - Val(window(0)(5))
            Dim decisions As String()
            ' If spent equals only dramt(0), the newest Success's amount, no Timeout used the
            ' balance, so all of them are Failed. For example, 500 to 450 with an amount of 50.
            ' Any other value that is not GetAmnt's is split by MatchValue.
            If spent = GetAmnt(dramt) Then
                decisions = Enumerable.Repeat("S", cnt - 1).ToArray()
            ElseIf spent = Val(dramt(0)) Then
                decisions = Enumerable.Repeat("F", cnt - 1).ToArray()
            Else
                decisions = New TestClass().MatchValue(dramt, cnt - 1, spent - Val(dramt(0)))
            End If
            ' A first decision of "False" means no answer was found. The window is counted in flg
            ' and skipped without a question.
            If decisions(0) = "False" Then
                flg += 1
                Continue For
            End If
            Dim msg As String = "Really want to Change these Timeout Records?" & vbNewLine & vbNewLine
            For i As Integer = 1 To cnt - 1
                msg &= window(i)(0) & " * " & window(i)(1) & " * " & window(i)(3) & " * " & If(decisions(i - 1) = "S", "Success", "Failed") & vbNewLine
            Next
            ' item counts every window shown to the user, whether the answer is Yes or No.
            item += 1
            If MessageBox.Show(msg, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Continue For
            ' Each Timeout's balance follows from the older Success's balance, less the amounts that went through.
            Dim balance As Double = Val(window(cnt)(5))
            ' Timeouts are walked from the oldest (index cnt - 1) towards the newest, so
            ' deductions add up. From 500, a Success of 20 stores 480, and a following Failed of
            ' 30 also gets 480.
            For i As Integer = cnt - 1 To 1 Step -1
                If decisions(i - 1) = "S" Then
                    balance -= Val(dramt(i))
                    UpdToSuccess(balance, window(i)(0))
                Else
                    DrCrossCheck = False
                    ' The refund is made before the row is marked Failed. The running balance is
                    ' not reduced for a Failed Timeout.
                    ObjFunction.CreditDebitWithBalance("Dr", window(i)(6), "Refund", "", dramt(i), window(i)(1) & "*" & window(i)(2) & "*" & dramt(i), window(i)(0))
                    UpdToFailed(balance, window(i)(0), dramt(i), chnl)
                End If
            Next
        Next
        ' count is the windows CheckStatus accepted, item is those shown to the user, and flg is
        ' those with no decision.
        MessageBox.Show("Auto Correction done for " & count & " Slots" & vbNewLine & vbNewLine & "Decision Taken on " & item & " out of " & count & vbNewLine & vbNewLine & "Decision Not Taken on " & flg & " out of " & count, "Auto Scan Done", MessageBoxButtons.OK)
        ReadFolder()
    End Sub

#End Region
End Class
