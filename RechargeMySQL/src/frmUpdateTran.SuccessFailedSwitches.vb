' Lets an operator flip checked rows in the dgvRecharge grid between Failed and Success and
' rebalance the accounts to match. Each pass first reads a Disable setting from GlobalSettingDict
' into the shared F2S or S2F flag. It then walks every checked row, re-checks the row's status and
' rewrites it in rechargetable. Next it posts a credit or debit through
' ObjFunction.CreditDebitWithBalance, adjusts ChannelBalance and copies the new channel balance
' back onto the recharge row. The shared fields no and chnl are overwritten for each row before
' the SQL uses them, and every pass ends by clearing its flag and calling ReadFolder, including on
' error.
Imports MySql.Data.MySqlClient
Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Failed-to-Success pass that, unlike operationF2SWithOutNotify, also marks the matching
    ''' notify entry unread.
    ''' </summary>
    Private Sub operationF2SWithNotify()
        Try
            Dim finddisable As Object
            finddisable = New Object
            Dim disable As String = "False"
            ' The flag defaults to "False" when the key is absent, and only the exact string
            ' "True" from the entry's Vall disables. For example, a Vall of "true" gives disable =
            ' "true", which is not "True", so F2S becomes True.
            If GlobalSettingDict.ContainsKey("DisableF2S") Then
                finddisable = GlobalSettingDict("DisableF2S")
                disable = finddisable.Vall.ToString
            End If
            If disable = "True" Then
                F2S = False
            Else
                F2S = True
            End If
            ' Column 0 is the row's check box; columns 1 and 6 give the autono and channel used in
            ' the WHERE clauses, 5 the amount, 19 the service passed to the ledger call, and 2 and
            ' 3 feed ourno and oprnm for the narration.
            For ctr As Integer = 0 To dgvRecharge.Rows.Count - 1
                If dgvRecharge(0, ctr).Value = True Then
                    no = dgvRecharge(1, ctr).Value
                    chnl = dgvRecharge(6, ctr).Value
                    Dim Amount As Integer = dgvRecharge(5, ctr).Value
                    Dim chSrvc As String = dgvRecharge(19, ctr).Value
                    Dim StatusName As String = dgvRecharge(7, ctr).Value
                    Dim ourno As String = dgvRecharge(2, ctr).Value
                    Dim oprnm As String = dgvRecharge(3, ctr).Value

                    Dim dbAPIname As String = dgvRecharge(20, ctr).Value
                    Dim dbAPIcredit As String = dgvRecharge(21, ctr).Value
                    Dim dbMode As String = dgvRecharge(22, ctr).Value

                    Dim date1 As Object
                    date1 = dgvRecharge(12, ctr).Value
                    Dim rcgdatetime As Object = dgvRecharge(18, ctr).Value
                    ' Status comes from grid column 7 as it was loaded and is compared
                    ' case-insensitively; rows in any other status get no database writes.
                    If LCase(StatusName) = "failed" Then
                        ' One connection per row, disposed in Finally even when a statement
                        ' throws; the exception then reaches the outer Catch, so the remaining
                        ' rows are not processed.
                        Dim cnn As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                        Try
                            cnn.Open()
                            ' Both channel and autono must match, but the affected-row count is
                            ' not checked, so the ledger and balance steps below run regardless.
                            Using cmd1 As New MySql.Data.MySqlClient.MySqlCommand("update  rechargetable  set smstext='Manually',status='Success' where channel=@chnl and autono=" & no & "", cnn)
                                cmd1.Parameters.AddWithValue("@chnl", chnl)
                                cmd1.ExecuteNonQuery()
                            End Using

                            CrCrossCheck = False
                            ' The narration joins ourno, oprnm and Amount with "*", e.g. 9876, XY
                            ' and 50 give "9876*XY*50"; the autono is passed as the last argument.
                            ObjFunction.CreditDebitWithBalance("Cr", chSrvc, "Recharge", "", Amount, ourno & "*" & oprnm & "*" & Amount, no)
                            ' A recharge that becomes successful is charged to its channel: a
                            ' Balance of 1000 with Amount 50 becomes 950.
                            Using cmd2 As New MySql.Data.MySqlClient.MySqlCommand("update ChannelBalance set Balance = Balance  - " & Amount & " where ChannelId = @chnl", cnn)
                                cmd2.Parameters.AddWithValue("@chnl", chnl)
                                cmd2.ExecuteNonQuery()
                            End Using

                            Dim AvlBal1 As Object = 0
                            ' Read back on the same connection after the update, so the value
                            ' stored next reflects this row's deduction.
                            Using cmd4 As New MySql.Data.MySqlClient.MySqlCommand("select Balance from ChannelBalance where ChannelId = @chnl", cnn)
                                cmd4.Parameters.AddWithValue("@chnl", chnl)
                                AvlBal1 = cmd4.ExecuteScalar
                            End Using

                            ' Stamps the channel balance after this change onto the recharge row,
                            ' matched by autono alone.
                            Using cmd3 As New MySql.Data.MySqlClient.MySqlCommand("update rechargetable set ChannelBalance = " & AvlBal1 & "  where autono=" & no & " ", cnn)
                                cmd3.ExecuteNonQuery()
                            End Using
                            ' Marks the notify entry for this autono as unread; this is the only
                            ' step that the WithOutNotify pass lacks.
                            Using Cmd As New MySql.Data.MySqlClient.MySqlCommand("update notify set ReadMsg=False where autono=" & no & "", cnn)
                                Cmd.ExecuteNonQuery()
                            End Using
                        Finally
                            cnn.Dispose()
                        End Try
                    End If
                End If
            Next
            ' The flag is cleared and the grid reloaded after the loop; the Catch does the same
            ' before showing the message, so a failure does not leave F2S set.
            F2S = False
            ReadFolder()
        Catch ex As Exception
            F2S = False
            ReadFolder()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation and runs the Success-to-Failed pass only when the answer is Yes.
    ''' </summary>
    Private Sub btnStoFwithOutNotify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStoFwithOutNotify.Click
        Try
            Dim msgrslt As String = MessageBox.Show("Do you really want to change status Success to Fail(ed)?", "Success", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgrslt = DialogResult.Yes Then
                operationS2FWithOutNotify()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Success-to-Failed pass, the reverse of the Failed-to-Success passes, with no notify update.
    ''' </summary>
    Private Sub operationS2FWithOutNotify()
        Try
            Dim finddisable As Object
            finddisable = New Object
            Dim disable As String = "False"
            ' Same defaulting as the F2S passes but keyed on "DisableS2F", so S2F is True unless
            ' that setting's Vall is exactly "True".
            If GlobalSettingDict.ContainsKey("DisableS2F") Then
                finddisable = GlobalSettingDict("DisableS2F")
                disable = finddisable.Vall.ToString
            End If
            If disable = "True" Then
                S2F = False
            Else
                S2F = True
            End If
            For ctr As Integer = 0 To dgvRecharge.Rows.Count - 1
                If dgvRecharge(0, ctr).Value = True Then
                    no = dgvRecharge(1, ctr).Value
                    chnl = dgvRecharge(6, ctr).Value
                    Dim Amount As Integer = dgvRecharge(5, ctr).Value
                    Dim chSrvc As String = dgvRecharge(19, ctr).Value
                    ' Unlike the Failed-to-Success passes, the status comes from RechargeStatus
                    ' for this channel and autono rather than from grid column 7.
                    Dim StatusName As String = RechargeStatus(chnl, no)
                    Dim ourno As String = dgvRecharge(2, ctr).Value
                    Dim oprnm As String = dgvRecharge(3, ctr).Value

                    Dim dbAPIname As String = dgvRecharge(20, ctr).Value
                    Dim dbAPIcredit As String = dgvRecharge(21, ctr).Value
                    Dim dbMode As String = dgvRecharge(22, ctr).Value

                    Dim date1 As Object
                    date1 = dgvRecharge(12, ctr).Value
                    Dim rcgdatetime As Object = dgvRecharge(18, ctr).Value
                    If LCase(StatusName) = "success" Then
                        Dim cnn As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                        Try
                            cnn.Open()
                            ' Only rows whose status reads "success" reach this point; smstext is
                            ' set to 'Manually' just as in the other direction.
                            Using cmd1 As New MySql.Data.MySqlClient.MySqlCommand("update  rechargetable  set smstext='Manually',status='Failed' where channel=@chnl and autono=" & no & "", cnn)
                                cmd1.Parameters.AddWithValue("@chnl", chnl)
                                cmd1.ExecuteNonQuery()
                            End Using

                            DrCrossCheck = False
                            ' Posted as a "Dr" "Refund" entry with the same narration format, so
                            ' it mirrors the "Cr" "Recharge" entry made when a row is switched to
                            ' Success.
                            ObjFunction.CreditDebitWithBalance("Dr", chSrvc, "Refund", "", Amount, ourno & "*" & oprnm & "*" & Amount, no)
                            ' The refund goes back to the channel: a Balance of 950 with Amount 50
                            ' returns to 1000.
                            Using cmd2 As New MySql.Data.MySqlClient.MySqlCommand("update ChannelBalance set Balance = Balance  + " & Amount & " where ChannelId = @chnl", cnn)
                                cmd2.Parameters.AddWithValue("@chnl", chnl)
                                cmd2.ExecuteNonQuery()
                            End Using

                            Dim AvlBal1 As Object = 0
                            Using cmd4 As New MySql.Data.MySqlClient.MySqlCommand("select Balance from ChannelBalance where ChannelId = @chnl", cnn)
                                cmd4.Parameters.AddWithValue("@chnl", chnl)
                                AvlBal1 = cmd4.ExecuteScalar
                            End Using

                            Using cmd3 As New MySql.Data.MySqlClient.MySqlCommand("update rechargetable set ChannelBalance = " & AvlBal1 & "  where autono=" & no & " ", cnn)
                                cmd3.ExecuteNonQuery()
                            End Using

                        Finally
                            cnn.Dispose()
                        End Try
                    End If
                End If
            Next
            ' Cleared and reloaded on both the normal and the error path, as in the other passes.
            S2F = False
            ReadFolder()
        Catch ex As Exception
            S2F = False
            ReadFolder()
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation and runs the Failed-to-Success pass without the notify update only on
    ''' Yes.
    ''' </summary>
    Private Sub btnFtoSwithOutNotify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFtoSwithOutNotify.Click
        Try
            Dim msgrslt As String = MessageBox.Show("Do you really want to change status Fail to Success?", "Success", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgrslt = DialogResult.Yes Then
                operationF2SWithOutNotify()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as operationF2SWithNotify except that the notify table is left untouched.
    ''' </summary>
    Private Sub operationF2SWithOutNotify()
        Try
            Dim finddisable As Object
            finddisable = New Object
            Dim disable As String = "False"
            If GlobalSettingDict.ContainsKey("DisableF2S") Then
                finddisable = GlobalSettingDict("DisableF2S")
                disable = finddisable.Vall.ToString
            End If
            If disable = "True" Then
                F2S = False
            Else
                F2S = True
            End If
            For ctr As Integer = 0 To dgvRecharge.Rows.Count - 1
                If dgvRecharge(0, ctr).Value = True Then
                    no = dgvRecharge(1, ctr).Value
                    chnl = dgvRecharge(6, ctr).Value
                    Dim Amount As Integer = dgvRecharge(5, ctr).Value
                    Dim chSrvc As String = dgvRecharge(19, ctr).Value
                    Dim StatusName As String = dgvRecharge(7, ctr).Value
                    Dim ourno As String = dgvRecharge(2, ctr).Value
                    Dim oprnm As String = dgvRecharge(3, ctr).Value

                    Dim dbAPIname As String = dgvRecharge(20, ctr).Value
                    Dim dbAPIcredit As String = dgvRecharge(21, ctr).Value
                    Dim dbMode As String = dgvRecharge(22, ctr).Value

                    Dim date1 As Object
                    date1 = dgvRecharge(12, ctr).Value
                    Dim rcgdatetime As Object = dgvRecharge(18, ctr).Value
                    ' Status is read from grid column 7 here, as in the WithNotify pass, not
                    ' through RechargeStatus.
                    If LCase(StatusName) = "failed" Then
                        Dim cnn As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                        Try
                            cnn.Open()
                            Using cmd1 As New MySql.Data.MySqlClient.MySqlCommand("update  rechargetable  set smstext='Manually',status='Success' where channel=@chnl and autono=" & no & "", cnn)
                                cmd1.Parameters.AddWithValue("@chnl", chnl)
                                cmd1.ExecuteNonQuery()
                            End Using

                            CrCrossCheck = False
                            ObjFunction.CreditDebitWithBalance("Cr", chSrvc, "Recharge", "", Amount, ourno & "*" & oprnm & "*" & Amount, no)
                            Using cmd2 As New MySql.Data.MySqlClient.MySqlCommand("update ChannelBalance set Balance = Balance  - " & Amount & " where ChannelId = @chnl", cnn)
                                cmd2.Parameters.AddWithValue("@chnl", chnl)
                                cmd2.ExecuteNonQuery()
                            End Using

                            Dim AvlBal1 As Object = 0
                            Using cmd4 As New MySql.Data.MySqlClient.MySqlCommand("select Balance from ChannelBalance where ChannelId = @chnl", cnn)
                                cmd4.Parameters.AddWithValue("@chnl", chnl)
                                AvlBal1 = cmd4.ExecuteScalar
                            End Using

                            Using cmd3 As New MySql.Data.MySqlClient.MySqlCommand("update rechargetable set ChannelBalance = " & AvlBal1 & "  where autono=" & no & " ", cnn)
                                cmd3.ExecuteNonQuery()
                            End Using

                        Finally
                            cnn.Dispose()
                        End Try
                    End If
                End If
            Next
            ' Here ReadFolder runs before F2S is cleared, so F2S is still True while the grid
            ' reloads; the Catch path uses the opposite order.
            ReadFolder()
            F2S = False
        Catch ex As Exception
            F2S = False
            ReadFolder()
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sends exactly one checked row's number and amount to the main form's search tab.
    ''' </summary>
    Private Sub SrchInbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SrchInbox.Click
        ' Counts the checked rows first, so that zero or several checked rows are rejected with a
        ' message.
        Dim chksel As Integer = 0
        For chk As Integer = 0 To dgvRecharge.Rows.Count - 1
            If dgvRecharge(0, chk).Value = True Then
                chksel = chksel + 1
            End If
        Next
        If chksel = 0 Then
            MsgBox("Please Select atleast one record to Search In Inbox.")
        ElseIf chksel > 1 Then
            MsgBox("You can not select more then one record.")
        ElseIf chksel = 1 Then
            Dim no, amnt As String
            no = ""
            amnt = ""
            ' With exactly one checked row, this loop's last match is that row; column 5 supplies
            ' the amount and column 2 the number.
            For ctr As Integer = 0 To dgvRecharge.Rows.Count - 1
                If dgvRecharge(0, ctr).Value = True Then
                    amnt = dgvRecharge(5, ctr).Value
                    no = dgvRecharge(2, ctr).Value
                End If
            Next
            ' SelectTab with a string selects by tab page name, so "Srch" must match a page name
            ' in MainForm.TabControl1.
            Dim TabName As String = "Srch"
            MainForm.txtSrchMob.Text = no
            MainForm.txtSrchAmnt.Text = amnt
            MainForm.TabControl1.Show()
            MainForm.TabControl1.SelectTab(TabName)
        End If
        ' The grid is reloaded in every branch, including after either rejection message.
        ReadFolder()
    End Sub

End Class
