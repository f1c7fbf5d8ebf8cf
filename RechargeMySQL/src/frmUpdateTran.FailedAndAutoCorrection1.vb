' Reconciles recharge rows on one channel: it refunds rows the user has ticked, and it scans
' today's rows for a Timeout that sits between two Success rows. operationFailed walks the ticked
' grid rows. For each row whose stored status is still Timeout, it puts the amount back on the
' channel balance, marks the row Failed and posts a Refund entry through ObjFunction. Display
' works on the database alone. It slides a three-row window over today's rows and asks the user
' whether the middle Timeout should become Success or Failed. The buttons share form fields such
' as operation, no, chnl and DrCrossCheck, and both correction paths end by reloading through
' ReadFolder.
Imports AxactiveLock1884.AxActivLock1884
Imports System.Data.Common
Imports MySql.Data.MySqlClient
Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each qualifying row gets its own transaction, which adds the amount to ChannelBalance, sets
    ''' the recharge row to Failed with smstext 'Manually', queues a notify row and posts a 'Dr'
    ''' Refund entry.
    ''' </summary>
    Private Sub operationFailed()
        Try
            Dim RecordNo, Value, bal As Integer
            Dim reqNo, mesg, status, drNo, crNo As String
            For i As Integer = 0 To dgvRecharge.Rows.Count - 1
                ' Grid columns are read by index: 0 is the tick box, 1 autono, 2 reqNo, 3 crNo, 5
                ' amount, 6 channel and 19 drNo. Reordering the grid columns breaks this. The
                ' status is re-read from the database, so a row changed since the list was
                ' loaded is not refunded twice.
                If dgvRecharge.Item(0, i).Value = True Then
                    ' no and chnl are form fields, not locals, so after the loop they hold the
                    ' values of the last ticked row.
                    no = dgvRecharge.Item(1, i).Value
                    chnl = dgvRecharge.Item(6, i).Value
                    ' Value is an Integer, so the grid amount is converted implicitly and any
                    ' fraction is rounded before the balance update and the refund.
                    Value = dgvRecharge.Item(5, i).Value
                    drNo = dgvRecharge.Item(19, i).Value
                    status = RechargeStatus(chnl, no)
                    reqNo = dgvRecharge.Item(2, i).Value
                    crNo = dgvRecharge.Item(3, i).Value

                    If LCase(status) = LCase("Timeout") Then
                        DrCrossCheck = False
                        ' The refund runs after the balance and status updates, before they are
                        ' committed. An exception in
                        ' any row ends the loop there, leaves earlier rows applied and skips
                        ' ReadFolder.
                        Dim Con As New MySqlConnection(ConStr1)
                        Using (Con)
                            Con.Open()
                            Dim Tx As MySqlTransaction = Con.BeginTransaction()
                            ' The balance is raised by the database expression Balance + Value
                            ' rather than read and rewritten here; only the channel is passed as a
                            ' parameter.
                            Using Com40 As New MySqlCommand("update ChannelBalance set Balance = Balance + " & Value & " where ChannelId = @chnl", Con, Tx)
                                Com40.Parameters.AddWithValue("@chnl", chnl)
                                Com40.ExecuteNonQuery()
                            End Using

                            Using Com41 As New MySqlCommand("update  rechargetable  set smstext='Manually',status='Failed' where channel=@chnl and autono=" & no, Con, Tx)
                                Com41.Parameters.AddWithValue("@chnl", chnl)
                                Com41.ExecuteNonQuery()
                            End Using

                            ' A failing notify insert, which the log text treats as a duplicate
                            ' entry, is caught here, so the refund and the commit still go ahead
                            ' for this row.
                            Try
                                Using Com41 As New MySqlCommand("insert into notify values (" & no & ", false, '' )", Con, Tx)
                                    Com41.ExecuteNonQuery()
                                End Using
                            Catch ex As Exception
                                ' Both lines insert at position 0, so the newest entry sits on top
                                ' and its separator ends up above the message.
                                ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Error Duplicate Entry in Notify while Operation Failed :" & ex.Message & ex.StackTrace & vbCrLf)
                                ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                            End Try
                            ' The narration joins reqNo, crNo and the amount with '*', and the
                            ' row's autono is passed as the last argument.
                            Call ObjFunction.CreditDebitWithBalance("Dr", drNo, "Refund", "", CDec(Value), reqNo & "*" & crNo & "*" & Value, no)
                            ' If the refund call throws, the Using block disposes Tx without a
                            ' commit, so this row's balance and status changes are not kept.
                            Tx.Commit()
                        End Using


                    End If

                End If

            Next
            ReadFolder()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    Private Sub btnDiscard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscard.Click
        Try
            Dim result As String = MessageBox.Show("Do you really want to change status to Discarded(s)?", "Discarded", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                ' Nothing changes in the database here; the choice is only stored in the operation
                ' field.
                operation = "Discarded"
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub btnTimeOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeOut.Click
        Try
            Dim result As String = MessageBox.Show("Do you really want to change status to Timeout(s)?", "Timeout", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                operation = "Timeout"
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This dispatches on the operation field. Only Pending, Success and Failed run anything, so
    ''' Discarded or Timeout set by the buttons above do nothing here, and errors are swallowed.
    ''' </summary>
    Private Sub btnBalanceOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If operation = "Pending" Then
                operationPending()
            ElseIf operation = "Success" Then
                operationSuccess()
            ElseIf operation = "Failed" Then
                operationFailed()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSyn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSyn.Click
        Try
            ' Scans the channel held in the recharge_info_channel_no field.
            Display(recharge_info_channel_no)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TimerRechargeInfo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRechargeInfo.Tick

    End Sub

    ''' <summary>
    ''' Tallies matching windows and the user's answers, shows a summary, reloads the grid and
    ''' returns True.
    ''' </summary>
    Private Function Display(ByVal chnl As String)
        Dim left, count, right, DrCrAmount, crdrbal, cntNotTaken, cntTotal5 As Integer

        ' right starts at 2 only to size every array to three slots; inside the loop it is reused
        ' as the write index.
        right = 2
        left = 0
        count = 0
        cntNotTaken = 0
        cntTotal5 = 0

        Dim query, mesg, message, msg1, msg2, productCode, result As String
        Dim drarr(right), crarr(right), amountarr(right), stattus(right), autonoarr(right), tranDateArr(right) As String
        Dim Connect As New MySqlConnection(ConStr1)
        Dim Com As MySqlCommand
        Dim DrCrNo As MySqlConnection
        Dim DrCrComm As MySqlCommand
        Dim reader As MySqlDataReader
        Dim DrCr, i, Drtrans As Integer
        Dim tempAmount As String
        Dim trnDate As String

        Dim checkFlag(right) As String

        Using (Connect)
            ' Counts today's rows on the channel by comparing CurTime with a yyyy-MM-dd string
            ' built from the local clock.
            Com = New MySqlCommand("select count(*) as cnt from rechargetable where channel=@chnl and DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "'", Connect)
            Using (Com)
                Com.Parameters.AddWithValue("@chnl", chnl)
                Connect.Open()
                DrCr = Com.ExecuteScalar
            End Using


        End Using

        ' The upper bound is fixed at the first count, while DrCr drops by one per pass. With 5
        ' rows today the windows are rows 5-4-3, then 4-3-2, then 3-2-1. Passes do nothing once DrCr
        ' reaches 2.
        For i = 0 To DrCr - 1
            If DrCr > 2 Then
                ' The inner query keeps the first DrCr rows by autono and the outer query takes
                ' the last three of those, newest first. Index 0 is therefore the highest autono
                ' in the window and index 2 the lowest.
                query = "select * from (Select * from Rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' and  Channel=@chnl order by autono limit " & DrCr & ") as t1 where Channel=@chnl order by autono desc limit 3"

                right = 0

                ' The arrays are cleared on each pass so that values from the previous window
                ' cannot remain after a shorter read.
                Array.Clear(tranDateArr, 0, tranDateArr.Length)
                Array.Clear(checkFlag, 0, checkFlag.Length)

                Array.Clear(autonoarr, 0, autonoarr.Length)
                Array.Clear(drarr, 0, drarr.Length)
                Array.Clear(crarr, 0, crarr.Length)
                Array.Clear(stattus, 0, stattus.Length)
                Array.Clear(amountarr, 0, amountarr.Length)

                DrCrNo = New MySqlConnection(ConStr1)
                Using (DrCrNo)
                    DrCrComm = New MySqlCommand(query, DrCrNo)
                    Using (DrCrComm)
                        DrCrComm.Parameters.AddWithValue("@chnl", chnl)
                        DrCrNo.Open()
                        reader = DrCrComm.ExecuteReader
                        Using (reader)
                            Do While reader.Read
                                ' Columns are read by ordinal position in select *, so reordering
                                ' rechargetable's columns changes what lands in each array.
                                tranDateArr(right) = reader.GetValue(20)
                                checkFlag(right) = reader.GetValue(4)
                                autonoarr(right) = reader.GetValue(0)
                                drarr(right) = reader.GetValue(21)
                                crarr(right) = reader.GetValue(6)
                                stattus(right) = reader.GetValue(8)
                                amountarr(right) = reader.GetValue(10)
                                right = right + 1

                            Loop
                        End Using
                    End Using

                End Using


                ' Only a Timeout between two Success rows is considered. count goes up for every
                ' such window, whether or not either amount test below passes.
                If stattus(0) = "Success" And stattus(1) = "Timeout" And stattus(2) = "Success" Then
                    ' Success test: the drop in column 10 from the oldest to the newest row must
                    ' equal the column 6 values of the newest and middle rows added together. For
                    ' example, 1000 and 850 with 100 and 50 gives 150 = 150, and tempAmount
                    ' becomes 1000 - 50 = 950. Both sides are stored as Integer, so fractions are
                    ' rounded first.
                    Drtrans = amountarr(2) - amountarr(0)
                    crdrbal = Val(crarr(0)) + Val(crarr(1))
                    count = count + 1
                    If Drtrans = crdrbal Then
                        mesg = "Really want to Change this Record TimeOut to Success?" & vbCrLf
                        message = mesg & autonoarr(1) & " * " & drarr(1) & " * " & crarr(1) & " * " & stattus(1) & " * " & amountarr(1)
                        result = MessageBox.Show(message, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If result = DialogResult.Yes Then
                            cntTotal5 = cntTotal5 + 1
                            tempAmount = amountarr(2) - crarr(1)
                            Call UpdToSuccess(tempAmount, autonoarr(left + 1))
                        Else
                            cntNotTaken = cntNotTaken + 1
                        End If

                    ElseIf amountarr(2) = Val(amountarr(0)) + Val(crarr(0)) Then
                        mesg = "Really want to Change this Record TimeOut to Failed?" & vbCrLf & vbCrLf
                        message = mesg & autonoarr(1) & " * " & drarr(1) & " * " & crarr(1) & " * " & stattus(1) & " * " & amountarr(1) & vbCrLf & vbCrLf
                        result = MessageBox.Show(message, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If result = DialogResult.Yes Then
                            cntTotal5 = cntTotal5 + 1
                            tempAmount = amountarr(0)

                            DrCrossCheck = False
                            ' left is always 0 here, so left + 1 is the middle, Timeout row. The
                            ' refund is posted before UpdToFailed, and the two run as separate
                            ' calls with no shared transaction in this method.
                            Call ObjFunction.CreditDebitWithBalance("Dr", tranDateArr(left + 1), "Refund", "", CDec(crarr(left + 1)), drarr(left + 1) & "*" & checkFlag(left + 1) & "*" & crarr(left + 1), autonoarr(left + 1))
                            Call UpdToFailed(tempAmount, autonoarr(left + 1), crarr(left + 1), chnl)
                        Else
                            cntNotTaken = cntNotTaken + 1
                        End If
                    End If
                End If

                ' Reducing DrCr moves the window one row earlier for the next pass.
                DrCr = DrCr - 1
            End If

        Next
        ' Taken plus not taken can come to less than count when a window matches the pattern but
        ' neither amount test passes.
        msg1 = "Auto Correction done for " & count & " Slots" & vbCrLf & vbCrLf
        msg2 = "Decision Taken on " & cntTotal5 & " out of " & count & vbCrLf & vbCrLf
        msg1 = msg1 & msg2
        msg2 = "Decision Not Taken on " & cntNotTaken & " out of " & count & ""
        msg1 = msg1 & msg2
        MessageBox.Show(msg1, "Auto Scan Done", MessageBoxButtons.OK)
        Call ReadFolder()
        message = ""

        Return True

    End Function
    Private Sub btnAuto5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto5.Click
        ' Uses the same channel field as the sync button.
        Display5(recharge_info_channel_no)
    End Sub

End Class
