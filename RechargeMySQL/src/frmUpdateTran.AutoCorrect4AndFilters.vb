' Reconciles timed-out recharge rows for one channel, and handles user lookups and row selection
' on the update-transaction form. AutoCorrect4 counts today's rows for the channel and slides a
' six-row window back through them. Where column 8 reads Success, four Timeouts, then Success, it
' checks the column 10 balances against the column 6 amounts and settles the four middle rows
' through UpdToSuccess, or through UpdToFailed plus a refund, then prepends a summary to txtlog.
' The lookup handlers keep the mobile, user name and user ID fields in step through Userinfo. The
' status button and the header checkbox act on the grid rows ticked in column 0.
Imports MySql.Data.MySqlClient

Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    Function AutoCorrect4(ByVal chnll As String)
        Dim count As Integer = 0
        Dim j As Integer = 5
        Dim cntdr As Integer
        Dim DrTime(j) As String
        Dim DrNumber(j) As String
        Dim Status(j) As String
        Dim ApiName(j) As String
        Dim DrOperator(j) As String
        Dim DrAutoNo(j) As String
        Dim DrApiID(j) As String
        Dim loopcnt, Success, notdone As Integer
        Dim str As String = ""
        ' chnl is a form-level field that UpdToFailed also receives below;
        ' btnOnlyStatusChange_Click overwrites it too, so it only holds this channel while this
        ' function runs.
        chnl = "Channel" & chnll
        Dim con As New MySqlConnection(constr1)
        Dim cn As Integer
        Using con
            ' Today's rows are matched by formatting CurTime as yyyy-MM-dd and comparing it with
            ' today's date as text, so only rows stamped today are counted.
            Using Count1 As MySqlCommand = New MySqlCommand("select count(*) as cnt from rechargetable where channel=@chnl and DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "'", con)
                Count1.Parameters.AddWithValue("@chnl", chnl)
                con.Open()
                cn = Count1.ExecuteScalar
            End Using
        End Using
        Dim strQuery As String
        ' Visual Basic evaluates the To bound once, so the loop runs the original cn times even
        ' though cn is decremented at the end of each pass.
        For count = 0 To cn - 1
            If cn > 2 Then
                ' The inner query takes the first cn rows by autono and the outer one keeps the
                ' last six of them, newest first. With cn = 10 the window is rows 10 down to 5;
                ' after cn drops to 9 it is rows 9 down to 4, so each pass moves the window one
                ' row older.
                strQuery = "select * from (Select * from Rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' and  Channel=@chnl order by autono limit " & cn & ") as t1 where Channel=@chnl order by autono desc limit 6"
                ' cntdr restarts each pass but the arrays are not cleared, so slots past cntdr
                ' still hold values from the previous window.
                cntdr = 0
                Using con1 As New MySqlConnection(constr1)
                    Using cmd As MySqlCommand = New MySqlCommand(strQuery, con1)
                        cmd.Parameters.AddWithValue("@chnl", chnl)
                        con1.Open()
                        Using dr As MySqlDataReader = cmd.ExecuteReader
                            While dr.Read
                                ' Slot 0 is the newest row of the window and slot 5 the oldest.
                                ' The query's limit of six keeps cntdr within the six slots (0 to
                                ' 5) that j = 5 allocates.
                                DrApiID(cntdr) = dr.GetValue(20)
                                DrOperator(cntdr) = dr.GetValue(4)
                                DrTime(cntdr) = dr.GetValue(0)
                                Status(cntdr) = dr.GetValue(21)
                                DrNumber(cntdr) = dr.GetValue(6)
                                DrAutoNo(cntdr) = dr.GetValue(8)
                                ApiName(cntdr) = dr.GetValue(10)
                                cntdr = cntdr + 1
                            End While
                        End Using
                    End Using
                End Using
                ' The cntdr = 6 test makes sure a full window was read, because a window of fewer
                ' rows would leave stale slots from an earlier pass.
                If cntdr = 6 And DrAutoNo(0) = "Success" And DrAutoNo(5) = "Success" And (DrAutoNo(1) = "Timeout" And DrAutoNo(2) = "Timeout" And DrAutoNo(3) = "Timeout" And DrAutoNo(4) = "Timeout") Then
                    Dim DiffApi, Recharge As Decimal
                    ' Column 10 is used as a running balance. With 1000 in the oldest slot and 700
                    ' in the newest, DiffApi is 300; amounts 100, 50, 50, 50, 50 also sum to 300,
                    ' so every middle row is treated as having consumed its amount.
                    DiffApi = ApiName(5) - ApiName(0)
                    Recharge = Val(DrNumber(0)) + Val(DrNumber(1)) + Val(DrNumber(2)) + Val(DrNumber(3)) + Val(DrNumber(4))
                    loopcnt = loopcnt + 1
                    If DiffApi = Recharge Then
                        ' j - 2 = 3 gives four slots. ADiff(i) belongs to middle row i + 1.
                        Dim ADiff(j - 2) As String
                        For i As Integer = ADiff.Length - 1 To 0 Step -1
                            If i = ADiff.Length - 1 Then
                                ' Balances are rebuilt from the oldest row forward. In the
                                ' example, ADiff(3) = 1000 - 50 = 950, then 900, 850 and 800 for
                                ' ADiff(0).
                                ADiff(i) = ApiName(ApiName.Length - 1) - DrNumber(i + 1)
                            Else
                                ADiff(i) = ADiff(i + 1) - DrNumber(i + 1)
                            End If
                        Next
                        str = "Really want to Change this Records TimeOut to Success?" & vbNewLine & vbNewLine
                        For i As Integer = 0 To ADiff.Length - 1
                            str = str & DrTime(i + 1) & " * " & Status(i + 1) & " * " & DrNumber(i + 1) & " * " & DrAutoNo(i + 1) & " * " & ApiName(i + 1) & vbNewLine & vbNewLine
                        Next
                        notdone = notdone + 1
                        ' Rows are updated oldest first, in the same order their balances were
                        ' derived.
                        For i As Integer = ADiff.Length - 1 To 0 Step -1
                            UpdToSuccess(ADiff(i), DrTime(i + 1))
                        Next
                    Else
                        ' The older balance equals the newer balance plus only the newest row's
                        ' amount, so the four middle rows used no balance and are treated as
                        ' failed.
                        If ApiName(5) = Val(ApiName(0)) + Val(DrNumber(0)) Then
                            Dim BefBal(j - 2) As String
                            For i As Integer = BefBal.Length - 1 To 0 Step -1
                                If i = BefBal.Length - 1 Then
                                    ' With no balance consumed, every middle row gets the oldest
                                    ' row's balance.
                                    BefBal(i) = ApiName(ApiName.Length - 1)
                                Else
                                    BefBal(i) = BefBal(i + 1)
                                End If
                            Next
                            str = "Really want to Change this Records TimeOut to Failed?" & vbNewLine & vbNewLine
                            For i As Integer = 0 To BefBal.Length - 1
                                str = str & DrTime(i + 1) & " * " & Status(i + 1) & " * " & DrNumber(i + 1) & " * " & DrAutoNo(i + 1) & " * " & ApiName(i + 1) & vbNewLine & vbNewLine
                            Next
                            notdone = notdone + 1

                            For i As Integer = BefBal.Length - 1 To 0 Step -1
                                ' Each failed row is refunded through CreditDebitWithBalance
                                ' before its status is changed, working from the oldest row to the
                                ' newest.
                                ObjFunction.CreditDebitWithBalance("Dr", DrApiID(i + 1), "Refund", "", DrNumber(i + 1), Status(i + 1) & "*" & DrOperator(i + 1) & "*" & DrNumber(i + 1), DrTime(i + 1))
                                UpdToFailed(BefBal(i), DrTime(i + 1), DrNumber(i + 1), chnl)
                            Next
                        Else
                            ' sum is the part of the balance drop not explained by the newest row.
                            ' With 1000, 700 and a newest amount of 100, sum is 200.
                            sum = Val(ApiName(5)) - (Val(ApiName(0)) + Val(DrNumber(0)))
                            Dim tcn As New TestClass
                            ' MatchValue gets the amount array, the index 4 and sum. Its result is
                            ' read as "False" in slot 0 when there is no answer; otherwise
                            ' GetAns(i) holds "S" or "F" for middle row i + 1.
                            GetAns = tcn.MatchValue(DrNumber, DrNumber.Length - 2, sum)
                            Dim Before(GetAns.Length - 1) As String
                            If GetAns(0) <> "False" Then
                                notdone = notdone + 1
                                For i As Integer = GetAns.Length - 1 To 0 Step -1
                                    ' An S row subtracts its amount from the balance of the next
                                    ' older row, while an F row carries that balance forward
                                    ' unchanged.
                                    If GetAns(i).Equals("S") Then
                                        If i = GetAns.Length - 1 Then
                                            Before(i) = ApiName(ApiName.Length - 1) - DrNumber(i + 1)
                                        Else
                                            Before(i) = Before(i + 1) - DrNumber(i + 1)
                                        End If
                                    End If
                                    If GetAns(i).Equals("F") Then
                                        If i = GetAns.Length - 1 Then
                                            Before(i) = ApiName(i + 2)
                                        Else
                                            Before(i) = Before(i + 1)
                                        End If
                                    End If
                                Next

                                If GetAns.Length - (1).Equals("F") <> 0 Then
                                    str = "Really want to Change this Records Timeout To Failed?" & vbNewLine & vbNewLine
                                    For i As Integer = 0 To GetAns.Length - 1
                                        If GetAns(i).Equals("F") Then
                                            str = str & DrTime(i + 1) & " * " & Status(i + 1) & " * " & DrNumber(i + 1) & " * " & DrAutoNo(i + 1) & " * " & ApiName(i + 1) & vbNewLine & vbNewLine
                                        End If
                                    Next
                                End If
                                If GetAns.Length - (1).Equals("S") <> 0 Then
                                    str = str & "Really want to Change this Records Timeout To Success?" & vbNewLine & vbNewLine
                                    For i As Integer = 0 To GetAns.Length - 1
                                        If GetAns(i).Equals("S") Then
                                            str = str & DrTime(i + 1) & " * " & Status(i + 1) & " * " & DrNumber(i + 1) & " * " & DrAutoNo(i + 1) & " * " & ApiName(i + 1) & vbNewLine & vbNewLine
                                        End If
                                    Next
                                End If

                                ' Rows marked F are refunded and then set to failed; any other row
                                ' is set to success. Both use the balances in Before, oldest
                                ' first.
                                For i As Integer = GetAns.Length - 1 To 0 Step -1
                                    If GetAns(i).Equals("F") Then
                                        ObjFunction.CreditDebitWithBalance("Dr", DrApiID(i + 1), "Refund", "", DrNumber(i + 1), Status(i + 1) & "*" & DrOperator(i + 1) & "*" & DrNumber(i + 1), DrTime(i + 1))
                                        UpdToFailed(Before(i), DrTime(i + 1), DrNumber(i + 1), chnl)
                                    Else
                                        UpdToSuccess(Before(i), DrTime(i + 1))
                                    End If
                                Next
                            Else
                                ' Success counts matched windows where no decision could be taken,
                                ' and it feeds the "Decision Not Taken" figure.
                                Success = Success + 1
                            End If

                        End If
                    End If
                End If
                ' This shrinks the limit in the next pass's query, which moves the window one row
                ' older. Once cn reaches 2 the remaining passes do nothing.
                cn = cn - 1
            End If

        Next
        str = "Auto Correction done for " & loopcnt & " Slots" & vbNewLine & vbNewLine
        str = str & "Decision Taken on " & notdone & " out of " & loopcnt & vbNewLine & vbNewLine
        str = str & "Decision Not Taken on " & Success & " out of " & loopcnt & ""
        ' The summary is inserted at position 0, so the latest run appears at the top of this
        ' channel's log.
        txtlog(chnll) = txtlog(chnll).Insert(0, str & vbNewLine)

        str = ""

        Return True
    End Function

    Private Sub txtMob_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMob.Leave
        'function to find user name when mob is entered
        Dim con As New MySqlConnection(constr1)
        Using con
            Using com As MySqlCommand = New MySqlCommand("select UName,Uid from Userinfo where Mobileno=@mob", con)
                com.Parameters.AddWithValue("@mob", txtMob.Text)
                con.Open()
                Using dr As MySqlDataReader = com.ExecuteReader
                    ' Only the first matching user is used; if the number matches nobody, cmbUser
                    ' keeps its previous text.
                    If dr.Read Then
                        cmbUser.Text = dr.GetString(0).ToString()
                    End If
                End Using
            End Using
        End Using
    End Sub

    Private Sub cmbUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUser.SelectedIndexChanged
        'function to find userid when user name is selected
        Dim con As New MySqlConnection(constr1)
        Using con
            Using com As MySqlCommand = New MySqlCommand("select Uid from Userinfo where Uname=@uname", con)
                com.Parameters.AddWithValue("@uname", cmbUser.Text)
                con.Open()
                Using dr As MySqlDataReader = com.ExecuteReader
                    ' If the name is not found, txtUserID keeps its previous value.
                    If dr.Read Then
                        txtUserID.Text = dr.GetString(0).ToString()
                    End If
                End Using
            End Using
        End Using
    End Sub

    Private Sub txtUserID_Leave_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserID.Leave  'function to find username if userid is entered
        Dim con As New MySqlConnection(constr1)
        Using con
            Using com As MySqlCommand = New MySqlCommand("select UName from Userinfo where Uid=@uid", con)
                com.Parameters.AddWithValue("@uid", txtUserID.Text)
                con.Open()
                Using dr As MySqlDataReader = com.ExecuteReader
                    If dr.Read Then
                        cmbUser.Text = dr.GetString(0).ToString()
                    End If
                End Using
            End Using
        End Using
    End Sub

    Private Sub btnOnlyStatusChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnlyStatusChange.Click
        Try

            Dim ans As String = ""
            ' Two separate confirmations are needed before any row changes, since this path
            ' changes status without any debit or credit.
            ans = MessageBox.Show("Only Status Will Change, No Accouting will be done, By doing this You may get Loss in Accounting." & vbNewLine & "Amount will be not Debited", "Timeout", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = vbYes Then
                ans = ""
                ans = MessageBox.Show("Do you really want to change status to Timeout." & vbNewLine & "Amount will be not Debited", "Timeout", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If ans = vbYes Then
                    Dim j
                    Dim currentMobileOperator As String
                    For j = 0 To dgvRecharge.Rows.Count - 1
                        ' Column 0 is the row's tick box; column 1 gives the autono, column 6 the
                        ' channel and column 7 the value that must read inprocess.
                        If dgvRecharge.Item(0, j).Value = True Then
                            no = dgvRecharge.Item(1, j).Value
                            chnl = dgvRecharge.Item(6, j).Value
                            currentMobileOperator = dgvRecharge.Item(7, j).Value
                            ' The lowercase comparison lets the status match in any letter case;
                            ' rows with any other status are left as they are.
                            If LCase(currentMobileOperator) = "inprocess" Then
                                Using con As New MySqlConnection(constr1)
                                    ' Each row is updated on its own connection with no
                                    ' transaction, so rows updated before an exception stay
                                    ' updated.
                                    Using com As MySqlCommand = New MySqlCommand("update  rechargetable  set status='Timeout' where channel=@chnl and autono=" & no, con)
                                        com.Parameters.AddWithValue("@chnl", chnl)
                                        con.Open()
                                        com.ExecuteNonQuery()
                                    End Using
                                End Using
                            End If

                        End If
                    Next
                    ' ReadFolder is called once, after all ticked rows have been handled.
                    Call ReadFolder()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub AddSelectAllCheckBox(ByVal theDataGridView As DataGridView)
        Dim headerCheckBox As CheckBox = New CheckBox()
        headerCheckBox.Name = "SelectAll"
        headerCheckBox.Size = New Size(14, 14)

        ' Row index -1 gives the header cell of column 0. The checkbox is centred in it: for a
        ' header 100 pixels wide starting at x = 20, X is 20 + (100 - 14) / 2 = 63.
        Dim columnRectangle As Rectangle = theDataGridView.GetCellDisplayRectangle(0, -1, True)
        headerCheckBox.Location = New Point(columnRectangle.Location.X + (columnRectangle.Width - headerCheckBox.Width) / 2,
                                            columnRectangle.Location.Y + (columnRectangle.Height - headerCheckBox.Height) / 2)

        headerCheckBox.BackColor = Color.White

        ' Adding the checkbox to the grid's own Controls makes the grid its Parent, which
        ' HeaderCheckBox_Click relies on to find the grid.
        theDataGridView.Controls.Add(headerCheckBox)

        ' Every call adds these handlers again, so calling this twice for one grid would run each
        ' handler twice per event.
        AddHandler headerCheckBox.Click, AddressOf HeaderCheckBox_Click
        AddHandler theDataGridView.CellValueChanged, AddressOf DataGridView_CellChecked
        AddHandler theDataGridView.CurrentCellDirtyStateChanged, AddressOf DataGridView_CurrentCellDirtyStateChanged

    End Sub
    Private Sub HeaderCheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' _IsSelectAllChecked stays True only while the rows are being set, so code that reads it
        ' during the resulting cell value changes sees the bulk change.
        _IsSelectAllChecked = True
        Dim headerBox As CheckBox = CType(sender, CheckBox)
        Dim dataGridView As DataGridView = CType(headerBox.Parent, DataGridView)
        For Each row As DataGridViewRow In dataGridView.Rows
            ' Every row, including rows not shown, takes the header checkbox's current state.
            row.Cells(0).Value = headerBox.Checked

        Next
        ' EndEdit commits any pending cell edit before the flag is cleared.
        dataGridView.EndEdit()
        _IsSelectAllChecked = False
    End Sub

End Class
