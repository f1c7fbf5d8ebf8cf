' Scans today's recharge rows for one channel through a sliding window of five rows, looking for
' three Timeout rows between two Success rows. The column-10 values of the two Success rows and
' the amounts of the rows decide the outcome: all three Timeouts succeeded, all three failed, or
' TestClass.MatchValue supplies a mix of successes and failures. After the operator confirms in a
' Yes/No box, each row goes to UpdToSuccess, or gets a refund through
' ObjFunction.CreditDebitWithBalance and then goes to UpdToFailed, with a recomputed column-10
' value. A summary box then reports the counts, and ReadFolder is called.
Imports MySql.Data.MySqlClient

Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

#Region "Display5 Function"

    ''' <summary>
    ''' Returns True on every path, and since no type is declared the result comes back as Object.
    ''' count holds the slots that match the pattern, item the slots the operator confirmed, and flg
    ''' the slots where MatchValue found no split. A No answer adds to neither item nor flg.
    ''' </summary>
    Private Function Display5(ByVal chnl As String)
        Dim flg As Integer = 0
        Dim item As Integer = 0
        Dim flgsum, tempsum As Decimal

        Dim strans(), newDRid(), dramt(), DrText(), crText(), CreatedAt(), ID() As String
        Dim cnt As Integer = 4
        Dim retcnt, k, i As Integer
        Dim count As Integer = 0
        Dim ktr As Integer = 0
        ' Each array gets five slots (0 to 4), one per row of the window. Index 0 is the newest
        ' row and index 4 the oldest.
        ReDim strans(cnt), newDRid(cnt), dramt(cnt), crText(cnt), CreatedAt(cnt), DrText(cnt), ID(cnt)
        Dim qry, msg, ans As String
        msg = ""

        Using Con As New MySqlConnection(ConStr1)
            ' Only rows whose CurTime falls on today's date are counted. The date is written into
            ' the SQL text, while the channel is passed as a parameter.
            Using cmd As New MySqlCommand("select count(*) as cnt from rechargetable where channel=@chnl and DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime((Now)).ToString("yyyy-MM-dd") & "'", Con)
                cmd.Parameters.AddWithValue("@chnl", chnl)
                Con.Open()
                retcnt = cmd.ExecuteScalar
            End Using
        End Using

        ' The loop bound is fixed from the first count, but each handled pass lowers retcnt by
        ' one, so the window's end moves back one row each time. With 10 rows the windows end at
        ' rows 10 down to 3, and the last two passes skip because retcnt has reached 2.
        For ktr = 0 To retcnt - 1
            If retcnt > 2 Then
                ' The inner query keeps the first retcnt rows by autono, and the outer query takes
                ' the last five of those, newest first.
                qry = "select * from (Select * from Rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime((Now)).ToString("yyyy-MM-dd") & "' and  Channel=@chnl order by autono limit " & retcnt & ") as t1 where Channel=@chnl order by autono desc limit 5"
                k = 0
                Using Con1 As New MySqlConnection(ConStr1)
                    Using Com As New MySqlCommand(qry, Con1)
                        Com.Parameters.AddWithValue("@chnl", chnl)
                        Con1.Open()
                        Using dr As MySqlDataReader = Com.ExecuteReader
                            Do While dr.Read
                                ' Columns are read by position, so the table's column order must
                                ' stay the same.
                                DrText(k) = dr.GetValue(20)
                                ID(k) = dr.GetValue(4)
                                strans(k) = dr.GetValue(0)
                                newDRid(k) = dr.GetValue(21)
                                dramt(k) = dr.GetValue(6)
                                crText(k) = dr.GetValue(8)
                                CreatedAt(k) = dr.GetValue(10)
                                k = k + 1
                            Loop
                        End Using
                    End Using
                End Using
                ' The pattern sought has Success in the oldest and newest rows, with three
                ' Timeouts between them.
                If crText(0) = "Success" And crText(4) = "Success" And (crText(1) = "Timeout" And crText(2) = "Timeout" And crText(3) = "Timeout") Then
                    ' flgsum is the drop in the column-10 value from the older Success row to the
                    ' newer one. tempsum adds the amounts of the newer Success row and the three
                    ' Timeouts. If the two are equal, the all-Success branch is taken.
                    flgsum = CreatedAt(4) - CreatedAt(0)
                    tempsum = Val(dramt(0)) + Val(dramt(1)) + Val(dramt(2)) + Val(dramt(3))
                    count = count + 1
                    If flgsum = tempsum Then
                        ' temparr(i) holds the new column-10 value for row i+1 and is built from
                        ' the oldest row forward. With CreatedAt(4)=1000 and dramt(3), dramt(2),
                        ' dramt(1) of 10, 20 and 30, it becomes 990, 970 and 940.
                        Dim temparr(cnt - 2) As String
                        For i = temparr.Length - 1 To 0 Step -1
                            If i = temparr.Length - 1 Then
                                temparr(i) = CType(CreatedAt(CreatedAt.Length - 1), Double) - CType(dramt(i + 1), Double)
                            Else
                                temparr(i) = CType(temparr(i + 1), Double) - CType(dramt(i + 1), Double)
                            End If
                        Next
                        msg = "Really want to Change this Records TimeOut to Success?" + vbNewLine + vbNewLine
                        For i = 0 To temparr.Length - 1
                            msg = msg + strans(i + 1) + " * " + newDRid(i + 1) + " * " + dramt(i + 1) + " * " + crText(i + 1) + " * " + CreatedAt(i + 1) + vbNewLine + vbNewLine
                        Next
                        ans = MessageBox.Show(msg, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If ans = vbYes Then
                            item = item + 1
                            ' Updates run from the oldest Timeout row to the newest, in the same
                            ' order the values were built.
                            For i = temparr.Length - 1 To 0 Step -1
                                UpdToSuccess(temparr(i), strans(i + 1))
                            Next
                        End If
                    Else
                        ' If the newer Success row alone accounts for the change, all three
                        ' Timeouts are treated as failed, and each keeps the older Success row's
                        ' column-10 value.
                        If CreatedAt(4) = Val(CreatedAt(0)) + Val(dramt(0)) Then
                            Dim temparr(cnt - 2) As String
                            For i = temparr.Length - 1 To 0 Step -1
                                If i = temparr.Length - 1 Then
                                    temparr(i) = CreatedAt(CreatedAt.Length - 1)
                                Else
                                    temparr(i) = temparr(i + 1)
                                End If
                            Next
                            msg = "Really want to Change this Records TimeOut to Failed?" + vbNewLine + vbNewLine
                            For i = 0 To temparr.Length - 1
                                msg = msg + strans(i + 1) + " * " + newDRid(i + 1) + " * " + dramt(i + 1) + " * " + crText(i + 1) + " * " + CreatedAt(i + 1) + vbNewLine + vbNewLine
                            Next
                            ans = MessageBox.Show(msg, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If ans = vbYes Then
                                item = item + 1
                                For i = temparr.Length - 1 To 0 Step -1
                                    DrCrossCheck = False
                                    ' A Dr entry of type Refund for the row's amount is posted
                                    ' before the row is marked failed. DrCrossCheck is cleared
                                    ' before each call.
                                    ObjFunction.CreditDebitWithBalance("Dr", DrText(i + 1), "Refund", "", dramt(i + 1), newDRid(i + 1) + "*" + ID(i + 1) + "*" + dramt(i + 1), strans(i + 1))
                                    UpdToFailed(temparr(i), strans(i + 1), dramt(i + 1), chnl)
                                Next
                            End If
                        Else
                            ' sum is the part of the change left over after the newer Success row,
                            ' to be matched against the Timeout amounts. For example, 1000 - (900
                            ' + 50) gives 50.
                            sum = Val(CreatedAt(4)) - (Val(CreatedAt(0)) + Val(dramt(0)))
                            Dim t As New TestClass
                            ' Below, GetAns is read as one S or F flag per Timeout row, where
                            ' index i stands for row i+1. A first entry of "False" means no split
                            ' was found.
                            GetAns = t.MatchValue(dramt, dramt.Length - 2, sum)
                            Dim msArray(GetAns.Length - 1) As String

                            ' Check for false or True
                            If Not GetAns(0) = "False" Then
                                ' Only a matched split can count as a decision taken, and only
                                ' once the operator answers Yes.
                                For i = GetAns.Length - 1 To 0 Step -1
                                    ' As with temparr, values are built from the oldest row
                                    ' forward. An S row subtracts its own amount from the value
                                    ' after it, and an F row copies that value unchanged.
                                    If GetAns(i).Equals("S") Then
                                        If i = GetAns.Length - 1 Then
                                            'S at the end
                                            msArray(i) = CType(CreatedAt(CreatedAt.Length - 1), Double) - CType(dramt(i + 1), Double)
                                        Else
                                            ' S  in the middle
                                            msArray(i) = CType(msArray(i + 1), Double) - CType(dramt(i + 1), Double)
                                        End If
                                    End If
                                    If GetAns(i).Equals("F") Then
                                        ' CreatedAt(i+2) is the older neighbour row, which is the
                                        ' older Success row when i is the last index.
                                        If i = GetAns.Length - 1 Then
                                            'False at end 
                                            msArray(i) = CreatedAt(i + 2)
                                        Else
                                            ' F in the middle
                                            msArray(i) = msArray(i + 1)
                                        End If
                                    End If
                                Next

                                msg = ""
                                ' Failed rows are listed first and successful rows second, all in
                                ' one box, so a single Yes applies to both groups.
                                If Array.IndexOf(GetAns, "F") >= 0 Then
                                    msg = "Really want to Change this Records Timeout To Failed?" + vbNewLine + vbNewLine
                                    For i = 0 To GetAns.Length - 1
                                        If GetAns(i).Equals("F") Then
                                            msg = msg + strans(i + 1) + " * " + newDRid(i + 1) + " * " + dramt(i + 1) + " * " + crText(i + 1) + " * " + CreatedAt(i + 1) + vbNewLine + vbNewLine
                                        End If
                                    Next
                                End If
                                If Array.IndexOf(GetAns, "S") >= 0 Then
                                    msg = msg + "Really want to Change this Records Timeout To Success?" + vbNewLine + vbNewLine
                                    For i = 0 To GetAns.Length - 1
                                        If GetAns(i).Equals("S") Then
                                            msg = msg + strans(i + 1) + " * " + newDRid(i + 1) + " * " + dramt(i + 1) + " * " + crText(i + 1) + " * " + CreatedAt(i + 1) + vbNewLine + vbNewLine
                                        End If
                                    Next
                                End If
                                ans = MessageBox.Show(msg, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                If ans = vbYes Then
                                    item = item + 1
                                    ' Rows are processed from the oldest to the newest. F rows are
                                    ' refunded and marked failed, and all other rows are marked
                                    ' successful.
                                    For i = GetAns.Length - 1 To 0 Step -1
                                        If GetAns(i).Equals("F") Then
                                            DrCrossCheck = False
                                            ObjFunction.CreditDebitWithBalance("Dr", DrText(i + 1), "Refund", "", dramt(i + 1), newDRid(i + 1) + "*" + ID(i + 1) + "*" + dramt(i + 1), strans(i + 1))

                                            UpdToFailed(msArray(i), strans(i + 1), dramt(i + 1), chnl)
                                        Else
                                            UpdToSuccess(msArray(i), strans(i + 1))
                                        End If
                                    Next
                                End If

                            Else
                                ' With no split found, the slot counts as a decision not taken.
                                flg = flg + 1
                            End If
                        End If
                    End If
                End If
                retcnt = retcnt - 1
            End If
        Next
        ' count includes slots the operator declined, so item and flg need not add up to count.
        msg = "Auto Correction done for " + CType(count, String) + " Slots" + vbNewLine + vbNewLine
        msg = msg + "Decision Taken on " + CType(item, String) + " out of " + CType(count, String) + vbNewLine + vbNewLine
        msg = msg + "Decision Not Taken on " + CType(flg, String) + " out of " + CType(count, String) + ""
        MessageBox.Show(msg, "Auto Scan Done", MessageBoxButtons.OK)
        ReadFolder()
        msg = ""
        Return True
    End Function
#End Region

#Region "btnAuto4_Click"

    Private Sub btnAuto4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto4.Click
        DynamicDisplay(recharge_info_channel_no, "3")
    End Sub

#End Region

End Class
