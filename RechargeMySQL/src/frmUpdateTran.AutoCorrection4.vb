' Scans today's recharge rows for one channel and proposes corrections for runs of timed-out
' recharges. It works out from the recorded SIM balances whether each timeout was actually
' charged. Display6 slides a six-row window backwards through the day's rows. For each window with
' four timeouts between two successes, it chooses all-success, all-failed, or a mixed split
' returned by TestClass.MatchValue. After the user confirms, UpdToSuccess or UpdToFailed rewrites
' each row's status and balance and adds a notify row, and failed rows are also credited back in
' ChannelBalance. GetAmnt and CheckStatus are standalone helpers over amount and status arrays.
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True in every case, so the summary dialog at the end is the only report of what was
    ''' changed; chnl filters both queries.
    ''' </summary>
    Private Function Display6(ByVal chnl As String)
        Dim CheckOption As String
        Dim Str1 As String
        Dim TakenCount As Integer
        Dim i As Integer
        Dim ReadRecharge() As String
        Dim ReadAmount() As String
        Dim ReadAutoNo() As String
        Dim ReadStatus() As String
        Dim ReadTime() As String
        Dim ReadSimBal() As String
        Dim CorrectionCount As Integer = 0

        Dim retval, MaxNoSlots, OuterCount As Integer
        Dim TotalAmount, Total As Decimal
        ' xCount of 5 sizes every Read array to six slots (0 to 5), matching the six rows the
        ' window query returns, and xCount - 2 sizes the four-slot arrays for the timeout rows
        ' between the two successes.
        Dim xCount As Integer = 5
        Dim ValueArr() As String
        Dim FailArr() As String
        Dim UpdateValue As String
        Dim i1 As Integer


        retval = 0
        TakenCount = 0
        ReadAutoNo = New String(xCount) {}
        ReadRecharge = New String(xCount) {}
        ReadAmount = New String(xCount) {}
        ReadStatus = New String(xCount) {}
        ReadSimBal = New String(xCount) {}
        Dim ReadChnl(xCount) As String
        ReadTime = New String(xCount) {}

        UpdateValue = ""



        ' Counts today's rows for the channel, comparing the date as a yyyy-MM-dd string taken
        ' from the local clock, the same way the window query below does.
        Dim ConnectionString As New MySqlConnection(ConStr1)
        Using ConnectionString
            Dim Sql1 As String() = {"select count(*) as cnt from rechargetable where channel=@chnl and DATE_FORMAT(CurTime, '%Y-%m-%d') ='", Convert.ToDateTime(Now).ToString("yyyy-MM-dd"), "'"}
            Dim CommandString As New MySqlCommand(Join(Sql1, ""), ConnectionString)
            Using CommandString
                CommandString.Parameters.AddWithValue("@chnl", chnl)
                ConnectionString.Open()
                MaxNoSlots = CInt(CommandString.ExecuteScalar)
            End Using
        End Using


        ' The loop bound is fixed from the starting count while MaxNoSlots shrinks by one per
        ' pass, so with 8 rows the passes examine windows ending at rows 8, 7, 6, 5, 4 and 3, and
        ' the last two passes skip because MaxNoSlots is then 2.
        For OuterCount = 0 To MaxNoSlots - 1

            If (MaxNoSlots > 2) Then
                ' The inner query takes the first MaxNoSlots rows of the day in AutoNo order and
                ' the outer query keeps the last six of those newest first, so index 0 is the
                ' latest row of the window and index 5 the oldest.
                CheckOption = "select * from (Select * from Rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now()).ToString("yyyy-MM-dd") & "' and  Channel=@chnl order by autono limit " & MaxNoSlots & ") as t1 where Channel=@chnl order by autono desc limit 6"

                ' i restarts at zero so each pass overwrites the arrays from the front.
                i = 0
                Dim ConnectionString1 As New MySqlConnection(ConStr1)
                Using ConnectionString1
                    Dim CommandString1 As New MySqlCommand(CheckOption, ConnectionString1)
                    Using CommandString1
                        CommandString1.Parameters.AddWithValue("@chnl", chnl)
                        ConnectionString1.Open()
                        Dim Reader As MySqlDataReader = CommandString1.ExecuteReader
                        Using Reader
                            While Reader.Read
                                ' Columns are read by ordinal position, so these indices depend on
                                ' the column order of rechargetable.
                                ReadChnl(i) = Reader.GetValue(20)
                                ReadTime(i) = Reader.GetValue(4)
                                ReadAutoNo(i) = Reader.GetValue(0)
                                ReadRecharge(i) = Reader.GetValue(21)
                                ReadAmount(i) = Reader.GetValue(6)
                                ReadStatus(i) = Reader.GetValue(8)
                                ReadSimBal(i) = Reader.GetValue(10)
                                i = i + 1
                            End While
                        End Using
                    End Using
                End Using



                ' Only the shape Success, four Timeouts, Success (newest to oldest) is handled;
                ' any other window is left alone and not counted.
                If ReadStatus(0) = "Success" And ReadStatus(5) = "Success" And ReadStatus(1) = "Timeout" And ReadStatus(2) = "Timeout" And ReadStatus(3) = "Timeout" And ReadStatus(4) = "Timeout" Then
                    ' Total is how far the SIM balance fell from after the oldest success to after
                    ' the newest, and TotalAmount is how far it would fall if the four timeouts
                    ' and the newest success were all charged.
                    Total = CDbl(ReadSimBal(5)) - CDbl(ReadSimBal(0))
                    TotalAmount = Val(ReadAmount(0)) + Val(ReadAmount(1)) + Val(ReadAmount(2)) + Val(ReadAmount(3)) + Val(ReadAmount(4))
                    CorrectionCount = CorrectionCount + 1



                    ' Equal figures mean every timeout was charged, so balances are rebuilt from
                    ' the oldest one: with ReadSimBal(5)=1000 and amounts 10, 20, 30, 40 in rows 4
                    ' down to 1, ValueArr(3..0) become 990, 970, 940, 900, and the newest success
                    ' of 50 then lands on ReadSimBal(0)=850.
                    If Total = TotalAmount Then
                        ReDim ValueArr(xCount - 2)

                        For i1 = ValueArr.Length - 1 To 0 Step -1
                            If (i1 = ValueArr.Length - 1) Then
                                ValueArr(i1) = CDbl(ReadSimBal(ReadSimBal.Length - 1)) - CDbl(ReadAmount(i1 + 1))
                            Else
                                ValueArr(i1) = CDbl(ValueArr(i1 + 1)) - CDbl(ReadAmount(i1 + 1))
                            End If
                        Next
                        UpdateValue = "Really want to Change this Records TimeOut to Success?" & vbNewLine & vbNewLine
                        ' Slot i1 belongs to window row i1 + 1, so the prompt lists only the four
                        ' timeout rows and skips both successes.
                        For i1 = 0 To ValueArr.Length - 1
                            UpdateValue = UpdateValue & ReadAutoNo(i1 + 1) & " * " & ReadRecharge(i1 + 1) & " * " & ReadAmount(i1 + 1) & " * " & ReadStatus(i1 + 1) & " * " & ReadSimBal(i1 + 1) & vbNewLine & vbNewLine
                        Next
                        Str1 = MessageBox.Show(UpdateValue, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If (Str1 = vbYes) Then
                            TakenCount = TakenCount + 1
                            ' Rows are written oldest first, from row 4 to row 1.
                            For i1 = ValueArr.Length - 1 To 0 Step -1
                                UpdToSuccess(ValueArr(i1), ReadAutoNo(i1 + 1))
                            Next
                        End If

                    ElseIf (ReadSimBal(5) = Val(ReadSimBal(0)) + Val(ReadAmount(0))) Then

                        ' Reached when the balance before the newest success equals the oldest
                        ' balance, meaning no timeout was charged, so every timeout row keeps
                        ' ReadSimBal(5) as its balance.
                        ReDim FailArr(xCount - 2)
                        For i1 = FailArr.Length - 1 To 0 Step -1
                            If (i1 = FailArr.Length - 1) Then
                                FailArr(i1) = ReadSimBal(ReadSimBal.Length - 1)
                            Else
                                FailArr(i1) = FailArr(i1 + 1)
                            End If
                        Next
                        UpdateValue = "Really want to Change this Records TimeOut to Failed?" & vbNewLine & vbNewLine
                        For i1 = 0 To FailArr.Length - 1
                            UpdateValue = UpdateValue & ReadAutoNo(i1 + 1) & " * " & ReadRecharge(i1 + 1) & " * " & ReadAmount(i1 + 1) & " * " & ReadStatus(i1 + 1) & " * " & ReadSimBal(i1 + 1) & vbNewLine & vbNewLine
                        Next

                        Str1 = MessageBox.Show(UpdateValue, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If (Str1 = vbYes) Then
                            TakenCount = TakenCount + 1
                            For i1 = FailArr.Length - 1 To 0 Step -1
                                ' DrCrossCheck is cleared before each debit call; the debit uses
                                ' the channel stored on the row, while UpdToFailed credits the
                                ' channel passed to Display6.
                                DrCrossCheck = False
                                ObjFunction.CreditDebitWithBalance("Dr", ReadChnl(i1 + 1), "Refund", "", ReadAmount(i1 + 1), ReadRecharge(i1 + 1) & "*" & ReadTime(i1 + 1) & "*" & ReadAmount(i1 + 1), ReadAutoNo(i1 + 1))
                                UpdToFailed(FailArr(i1), ReadAutoNo(i1 + 1), ReadAmount((i1 + 1)), chnl)
                            Next
                        End If

                    Else


                        ' sum is the part of the balance drop not explained by the newest success:
                        ' with 1000, 850 and 50 it is 100. It is passed to MatchValue with the
                        ' amounts and ReadAmount.Length - 2, which is 4.
                        sum = Val(ReadSimBal(5)) - (Val(ReadSimBal(0)) + Val(ReadAmount(0)))

                        Dim obj As New TestClass
                        GetAns = obj.MatchValue(ReadAmount, (ReadAmount.Length - 2), sum)


                        ' Result(i1) pairs with window row i1 + 1, and GetAns(i1) marks that row S
                        ' or F unless GetAns(0) is "False".
                        Dim Result(GetAns.Length - 1) As String
                        If GetAns(0) <> "False" Then
                            ' An S row subtracts its own amount from the balance after the next
                            ' older row and an F row repeats that balance; for GetAns(3..0) = S,
                            ' F, S, F with ReadSimBal(5)=1000 and row amounts 10 and 30 in rows 4
                            ' and 2, Result(3..0) become 990, 990, 960, 960.
                            For i1 = GetAns.Length - 1 To 0 Step -1

                                If (GetAns(i1).Equals("S")) Then
                                    If (i1 = GetAns.Length - 1) Then
                                        Result(i1) = CDbl(ReadSimBal(ReadSimBal.Length - 1)) - CDbl(ReadAmount(i1 + 1))
                                    Else
                                        Result(i1) = CDbl(Result(i1 + 1)) - CDbl(ReadAmount(i1 + 1))
                                    End If
                                End If

                                If (GetAns(i1).Equals("F")) Then
                                    If (i1 = GetAns.Length - 1) Then
                                        Result(i1) = ReadSimBal(i1 + 2)
                                    Else
                                        Result(i1) = Result(i1 + 1)
                                    End If
                                End If

                            Next

                            ' Failed rows are listed first, then successful ones, in a single
                            ' dialog, so one Yes applies both.
                            UpdateValue = ""
                            If (Array.IndexOf(GetAns, "F") >= 0) Then
                                UpdateValue = "Really want to Change this Records Timeout To Failed?" & vbNewLine & vbNewLine
                                For i1 = 0 To GetAns.Length - 1
                                    If GetAns(i1).Equals("F") Then
                                        UpdateValue = UpdateValue & ReadAutoNo(i1 + 1) & " * " & ReadRecharge(i1 + 1) & " * " & ReadAmount(i1 + 1) & " * " & ReadStatus(i1 + 1) & " * " & ReadSimBal(i1 + 1) & vbNewLine & vbNewLine
                                    End If
                                Next

                            End If
                            If (Array.IndexOf(GetAns, "S") >= 0) Then

                                UpdateValue = UpdateValue & "Really want to Change this Records Timeout To Success?" & vbNewLine & vbNewLine
                                For i1 = 0 To GetAns.Length - 1
                                    If GetAns(i1).Equals("S") Then
                                        UpdateValue = UpdateValue & ReadAutoNo(i1 + 1) & " * " & ReadRecharge(i1 + 1) & " * " & ReadAmount(i1 + 1) & " * " & ReadStatus(i1 + 1) & " * " & ReadSimBal(i1 + 1) & vbNewLine & vbNewLine
                                    End If
                                Next
                            End If


                            Str1 = MessageBox.Show(UpdateValue, "Update Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            If (Str1 = vbYes) Then
                                TakenCount = TakenCount + 1
                                ' Any entry that is not F is written as Success.
                                For i1 = GetAns.Length - 1 To 0 Step -1
                                    If GetAns(i1).Equals("F") Then
                                        DrCrossCheck = False
                                        ObjFunction.CreditDebitWithBalance("Dr", ReadChnl(i1 + 1), "Refund", "", ReadAmount(i1 + 1), ReadRecharge(i1 + 1) & "*" & ReadTime(i1 + 1) & "*" & ReadAmount(i1 + 1), ReadAutoNo(i1 + 1))
                                        UpdToFailed(Result(i1), ReadAutoNo(i1 + 1), ReadAmount((i1 + 1)), chnl)
                                    Else
                                        UpdToSuccess(Result(i1), ReadAutoNo(i1 + 1))
                                    End If
                                Next
                            End If
                        Else
                            ' A first entry of "False" leaves the window undecided with no prompt,
                            ' and it is counted in retval for the summary.
                            retval = retval + 1
                        End If
                    End If
                End If

                ' Lowering the limit by one shifts the next window one row earlier, so overlapping
                ' windows are checked from the latest row of the day backwards.
                MaxNoSlots = MaxNoSlots - 1

            End If

        Next
        ' CorrectionCount counts windows with the Success/Timeout pattern, TakenCount those
        ' confirmed with Yes, and retval those where no split was found; windows declined with No
        ' fall in neither of the last two.
        UpdateValue = "Auto Correction done for " & CorrectionCount & " Slots" & vbNewLine & vbNewLine
        UpdateValue = UpdateValue & "Decision Taken on " & TakenCount & " out of " & CorrectionCount & vbNewLine & vbNewLine
        UpdateValue = UpdateValue & "Decision Not Taken on " & retval & " out of " & CorrectionCount & ""

        MessageBox.Show(UpdateValue, "Auto Scan Done", MessageBoxButtons.OK)

        '''For Reading the Directories and file to move
        UpdateValue = ""
        ' ReadFolder runs only after the summary is dismissed, since MessageBox.Show blocks until
        ' then.
        ReadFolder()

        Return True

    End Function
    ''' <summary>
    ''' Runs the scan for the channel held in recharge_info_channel_no and discards its result.
    ''' </summary>
    Private Sub btnAuto6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto6.Click

        Display6(recharge_info_channel_no)
    End Sub

    ''' <summary>
    ''' Marks one row Success with the rebuilt balance and tags it AutoCorrect, then adds a notify
    ''' row for it on the same connection. A failing notify insert is only logged and leaves the
    ''' status update in place, and other errors are shown in a message box. Returns True whatever
    ''' happens, so callers cannot tell a failure from a success.
    ''' </summary>
    Function UpdToSuccess(ByVal UpdSimbalance As String, ByVal AutoNo As String)
        Try
            Dim conn As New MySqlConnection(ConStr1)
            Using conn
                conn.Open()
                Dim Sql As String = "update rechargetable set smstext='AutoCorrect',Status='Success',SimBalance=@SimBalance where AutoNo=@AutoNo"
                Dim sqlComm As New MySqlCommand(Sql, conn)
                Using sqlComm
                    sqlComm.Parameters.AddWithValue("@SimBalance", UpdSimbalance)
                    sqlComm.Parameters.AddWithValue("@AutoNo", AutoNo)
                    sqlComm.ExecuteNonQuery()
                End Using

                Try
                    Dim sqlComm3 As New MySqlCommand("insert into notify values (@AutoNo, false, '' )", conn)
                    Using sqlComm3
                        sqlComm3.Parameters.AddWithValue("@AutoNo", AutoNo)
                        sqlComm3.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    ' The entry is inserted at position 0 and the separator after it, so the
                    ' newest entry sits at the top of ErrorLogTab with its separator above it.
                    ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Error Duplicate Entry in Notify while UpdToSuccess :" & ex.Message & ex.StackTrace & vbNewLine)
                    ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")

                End Try

            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Does what UpdToSuccess does with Status Failed, and between the row update and the notify
    ''' insert it adds Amnt to the channel's Balance. No transaction wraps these statements, so an
    ''' error after the first update leaves the row Failed without the balance change.
    ''' </summary>
    Function UpdToFailed(ByVal UpdSimbalance As String, ByVal AutoNo As String, ByVal Amnt As String, ByVal chnl As String)


        Try
            Dim conn As New MySqlConnection(ConStr1)
            Using conn
                conn.Open()
                Dim Sql As String = "update rechargetable set smstext='AutoCorrect',Status='Failed',SimBalance=@SimBalance where AutoNo=@AutoNo"
                Dim sqlComm As New MySqlCommand(Sql, conn)
                Using sqlComm
                    sqlComm.Parameters.AddWithValue("@SimBalance", UpdSimbalance)
                    sqlComm.Parameters.AddWithValue("@AutoNo", AutoNo)
                    sqlComm.ExecuteNonQuery()
                End Using
                ' The credit goes to the ChannelId passed in, not to the channel read from the
                ' row.
                Dim Sql1 As String = "update ChannelBalance set Balance = Balance + @Amnt where ChannelId = @chnl"
                Dim sqlComm1 As New MySqlCommand(Sql1, conn)
                Using sqlComm1
                    sqlComm1.Parameters.AddWithValue("@Amnt", Amnt)
                    sqlComm1.Parameters.AddWithValue("@chnl", chnl)
                    sqlComm1.ExecuteNonQuery()
                End Using

                Try
                    Dim sqlComm3 As New MySqlCommand("insert into notify values (@AutoNo, false, '' )", conn)
                    Using sqlComm3
                        sqlComm3.Parameters.AddWithValue("@AutoNo", AutoNo)
                        sqlComm3.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Error Duplicate Entry in Notify while UpdToFailed :" & ex.Message & ex.StackTrace & vbNewLine)
                    ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")

                End Try

            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Adds the Val of every element except the last into an Integer, so each running total is
    ''' rounded as it is stored: for {"10", "20.5", "7"} it becomes 10, then 30.5 rounded to 30, and
    ''' the trailing 7 is ignored. An empty or one-element array returns 0.
    ''' </summary>
    Function GetAmnt(ByVal Amnt() As String)
        Dim retval As Integer = 0, i As Integer
        For i = 0 To Amnt.Length - 2
            retval = retval + Val(Amnt(i))
        Next
        Return retval
    End Function


    ''' <summary>
    ''' Returns True only when the first and last entries are Success and at least one entry lies
    ''' between them, all Timeout: {Success, Timeout, Success} gives True, while {Success, Success}
    ''' gives False because flg2 is never set.
    ''' </summary>
    Function CheckStatus(ByVal Status() As String)
        Dim flg1, flg2, retval As Boolean, i As Integer
        flg1 = False
        flg2 = False
        retval = False

        If Status(0) = "Success" And Status(Status.Length - 1) = "Success" Then
            flg1 = True
            For i = 1 To Status.Length - 2
                ' In a single-line If the colon binds both statements to the Else, so the loop
                ' leaves at the first non-Timeout entry with flg2 False.
                If Status(i) = "Timeout" Then flg2 = True Else flg2 = False : GoTo Line1
            Next

        End If
Line1:
        If flg1 And flg2 Then retval = True
        Return retval
    End Function
End Class
