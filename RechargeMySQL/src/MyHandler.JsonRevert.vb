' Moves an amount from a child account back to the requesting parent, on either the main balance
' or the DMT balance, and returns a message string for every outcome. Mode picks the balance
' column and ledger table. The steps run in a fixed order: global on/off and minimum-amount
' settings, then the active check, then PIN and mobile login. After that come a repeat-amount
' check, the user-type and parent-child checks, and a balance check before
' `ObjFunction.RevertBalance_DMT` moves the money. A successful move writes a ledger row, re-reads
' both balances and sends debit and credit notifications. Each exception is logged to
' `ErrorLogTab` and turned into a general error message.
Imports MySql.Data.MySqlClient

Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    Private Function Json_Gprs_Ret(ByVal mno As String, ByVal pin As String, ByVal AmntRvt As String, ByVal Rvtfrm As String, ByVal GetSource As String, ByVal Auth_Key As String, ByVal UrlIpAddress As String, ByVal Mode As String) As Object

        Dim MnmAln As Object = ""
        Dim Timer As Object = ""
        Dim IsRvt As Boolean = False
        ' `Bal` and `Tbl` hold a column name and a table name that are joined into SQL text, not
        ' passed as parameters, so they must only ever come from the fixed strings set below.
        Dim Bal As Object = 0, Tbl As String = "", OpBal, OpNwBal, ChldNwBal, ChldbalOP As Decimal
        Dim ChldName As String = ""
        Dim UN, UNChld, Limit As String, UpdtdBal, UpdtdDMTBal As String, Ret As String

        UpdtdDMTBal = "" : UpdtdBal = "" : UN = "" : UNChld = "" : Ret = "" : Limit = ""
        Dim TypUsr As String = "", ChkChild As String = "", NID As Integer = 0, RID As Integer = 0, Act As String = "", RetStatus As String = ""

        Try
            ' Only the exact value "dmt" selects the DMT column and ledger table; any other Mode,
            ' including empty, uses the main balance and `CrDrDetail`.
            If Mode = "dmt" Then
                Bal = "DMT_Balance"
                Tbl = "crdrdetail_dmtf"
            Else
                Bal = "Balance"
                Tbl = "CrDrDetail"
            End If

            ' Revert is refused only when the `RetActive` setting is the exact string "False"; a
            ' missing key or any other value lets the request go on.
            If GlobalSettingDict.ContainsKey("RetActive") = True Then

                Dim RetAct As Object = GlobalSettingDict("RetActive")
                RetStatus = RetAct.Vall

                If RetStatus = "False" Then
                    Ret = " Sorry you cannot revert your amount because Revert Service is InActive."
                    Return Ret
                End If
            End If


            ' `RetLimit` is a minimum amount, not a maximum: with a `RetLimit` of 50, an amount of
            ' "20" gets the "Less then 50" message.
            If GlobalSettingDict.ContainsKey("RetLimit") = True Then

                Dim FetchLimit As Object = GlobalSettingDict("RetLimit")
                MnmAln = FetchLimit.Vall

                ' Convert.ToInt32 throws on a non-integer amount such as "10.5". That goes to the
                ' outer catch, which returns a general error message.
                If Convert.ToInt32(AmntRvt) < Convert.ToInt32(MnmAln) Then
                    Ret = " Sorry you cannot Revert your amount Less then " & MnmAln & "."
                    Return Ret
                End If


            End If


            ' With a `RetLimit` of zero or more, a negative amount already fails the check above,
            ' so this line decides only when `RetLimit` is absent or negative.
            If Convert.ToInt32(AmntRvt) < 0 Then
                Ret = " Amount cannot be less then Zero."
                Return Ret
            End If

            ' `IsActive` must return the string "1"; any other value ends at the "inactive"
            ' message at the bottom of this branch.
            Act = ObjFunction.IsActive(mno)
            Dim Fnd As Object

            If Act = "1" Then
                Try

                    ' `Fnd` first holds the requester's balance and is later overwritten with the
                    ' child's balance, which is the one the sufficiency test uses.
                    Fnd = 0
                    Using ConAdmin As New MySqlConnection(ConStr1)
                        ' Matching on both pin and MobileNo is the login step; no row means the
                        ' "Mobile Number Or PIN is Incorrect" reply.
                        Using CmdAdmin As New MySqlCommand("select UName," & Bal & " as Balance,Parent,TypeName from userinfo where pin=@pin and MobileNo = @MobileNo", ConAdmin)
                            CmdAdmin.Parameters.AddWithValue("@pin", pin)
                            CmdAdmin.Parameters.AddWithValue("@MobileNo", mno)
                            ConAdmin.Open()
                            Using Dr As MySqlDataReader = CmdAdmin.ExecuteReader
                                If Dr.Read Then
                                    Fnd = Dr!Balance
                                    UN = Dr!UName
                                    TypUsr = Dr!TypeName

                                    ' The child's user name for the repeat check comes from the
                                    ' in-memory `UserDetailDictionary` keyed by the child's mobile
                                    ' number; if the key is absent, `ChldName` stays at its
                                    ' initial value.
                                    If UserDetailDictionary.ContainsKey(Rvtfrm) = True Then

                                        Dim objUserDetail As New DictUserDetail

                                        objUserDetail = UserDetailDictionary(Rvtfrm)
                                        ChldName = objUserDetail.UserNamee
                                    End If

                                    Dim FindLimit = New Object
                                    ' `Timer` is used twice: as the `@Minute` interval in the
                                    ' repeat check and as the minute count in the rejection text.
                                    If GlobalSettingDict.ContainsKey("Minute") = True Then
                                        FindLimit = GlobalSettingDict("Minute")
                                        Timer = FindLimit.Vall.ToString
                                    End If

                                    Dim CheckMin = ""
                                    Dim sql As String = ""

                                    If GlobalSettingDict.ContainsKey("CheckDayTimeMinute") = True Then
                                        Dim CheckMinute = New Object
                                        CheckMinute = GlobalSettingDict("CheckDayTimeMinute")
                                        CheckMin = CheckMinute.Vall
                                    End If

                                    ' Only the exact string "False" drops the same-day condition;
                                    ' a missing `CheckDayTimeMinute` key leaves `CheckMin`
                                    ' unmatched, so the stricter query with `@Today` is used.
                                    If CheckMin = "False" Then
                                        sql = "SELECT * FROM " & Tbl & " where Amount=@Amount and DrName=@DrName and " & _
                                        "CreatedDate > DATE_ADD(NOW(),INTERVAL @Minute MINUTE)"
                                    Else
                                        sql = "SELECT * FROM " & Tbl & " where Amount=@Amount and DrName=@DrName and " & _
                                     "CreatedDate > DATE_ADD(NOW(),INTERVAL @Minute MINUTE) and DATE_FORMAT(CreatedDate, '%Y-%m-%d') =@Today"
                                    End If

                                    ' Any ledger row with the same amount and debit name after
                                    ' NOW() plus `@Minute` minutes rejects the request. This runs
                                    ' before the user-type and parent-child checks.
                                    Using ConChk As New MySqlConnection(ConStr1), Cmd As New MySqlCommand(sql, ConChk)
                                        Cmd.Parameters.AddWithValue("@Amount", AmntRvt)
                                        Cmd.Parameters.AddWithValue("@DrName", ChldName)
                                        Cmd.Parameters.AddWithValue("@Minute", Timer)
                                        Cmd.Parameters.AddWithValue("@Today", Convert.ToDateTime(Now).ToString("yyyy-MM-dd"))
                                        ConChk.Open()
                                        Using ssr As MySqlDataReader = Cmd.ExecuteReader()
                                            If ssr.Read() Then
                                                Ret = "You can not Transfer with same amount to same user for " & Timer & " min(s)."
                                                Return Ret
                                            End If
                                        End Using
                                    End Using

                                    ' Accounts whose TypeName is "User" are refused only after
                                    ' login and the repeat check have passed.
                                    If TypUsr = "User" Then
                                        Ret = "User Can not revert balance."
                                        Return Ret
                                    End If

                                    ' `IsChild` must return "1" for the requester `mno` and the
                                    ' target `Rvtfrm`; anything else gives "User Is not Parent Of
                                    ' Yours."
                                    ChkChild = ObjFunction.IsChild(mno, Rvtfrm)
                                    If ChkChild = "1" Then

                                        Using ConAdmin2 As New MySqlConnection(ConStr1)

                                            ' The child row is found by mobile number alone, with
                                            ' no PIN. If no row comes back, no branch sets `Ret`,
                                            ' and control falls through to the Return after the
                                            ' inner Try with `Ret` still as initialized.
                                            Using CmdAdmin2 As New MySqlCommand("Select UName," & Bal & " as Balance,Parent from UserInfo where MobileNo=@MobileNo", ConAdmin2)
                                                CmdAdmin2.Parameters.AddWithValue("@MobileNo", Rvtfrm)
                                                ConAdmin2.Open()
                                                Using Dr2 As MySqlDataReader = CmdAdmin2.ExecuteReader
                                                    If Dr2.Read Then
                                                        UNChld = Dr2!UName
                                                        Limit = Dr2!Parent.ToString.Replace("%20", " ")
                                                        Fnd = Dr2!Balance

                                                        ' The test is strictly greater, so a child cannot be
                                                        ' emptied to zero: with a balance of 200, a revert
                                                        ' of 200 gets the insufficient-balance message,
                                                        ' while 199 passes.
                                                        If Fnd > Convert.ToInt32(AmntRvt) Then

                                                            Using ConAdmin1 As New MySqlConnection(ConStr1)
                                                                ' The parent's balance is read again by UName just
                                                                ' before the move, to fill the opening balance for
                                                                ' the ledger row.
                                                                Using CmdAdmin1 As New MySqlCommand("Select " & Bal & " as Balance from UserInfo where UName=@UName", ConAdmin1)
                                                                    CmdAdmin1.Parameters.AddWithValue("@UName", UN)
                                                                    ConAdmin1.Open()
                                                                    Using Dr1 As MySqlDataReader = CmdAdmin1.ExecuteReader
                                                                        If Dr1.Read Then
                                                                            UpdtdBal = Dr1!Balance
                                                                        End If
                                                                    End Using
                                                                End Using
                                                            End Using

                                                            ' Worked example with child balance 500, parent
                                                            ' balance "1000" and amount "200": `ChldbalOP` is
                                                            ' 500, `ChldNwBal` is 300, `OpBal` is 1000 and
                                                            ' `OpNwBal` is 1200. These are computed before the
                                                            ' move and are not re-read after it.
                                                            ChldbalOP = Fnd
                                                            ChldNwBal = Fnd - Convert.ToInt32(AmntRvt)
                                                            OpBal = UpdtdBal
                                                            OpNwBal = UpdtdBal + Convert.ToInt32(AmntRvt)

                                                            ' The balance change itself happens inside
                                                            ' `RevertBalance_DMT`, which gets Mode so it can
                                                            ' pick the column. Only a True result leads to the
                                                            ' ledger row and notifications; False gives "Try
                                                            ' After Sometime..."
                                                            IsRvt = ObjFunction.RevertBalance_DMT(UN, UNChld, AmntRvt, Mode)

                                                            If IsRvt = True Then

                                                                ' `FindNextNo` supplies the id for the new ledger
                                                                ' row in the same table chosen by Mode.
                                                                NID = FindNextNo(Tbl)

                                                                Using Con001 As New MySqlConnection(ConStr)
                                                                    ' The INSERT names no columns, so the table's column
                                                                    ' order must match: id, parent, 'Cash', 'Revert',
                                                                    ' amount, parent again, child, parent opening and
                                                                    ' closing balances, child opening and closing
                                                                    ' balances, source, IP, timestamp and auth key.
                                                                    Using Cmd003 As New MySqlCommand("Insert into " & Tbl & " values(@NID,@UN,'Cash','Revert',@Amount" & _
                                                                                                     ",@UN,@UNChld,@OpBal,@OpNwBal,@ChldbalOP,@ChldNwBal" & _
                                                                                                     ",@Source,@IpAddress,@CreatedDate,@AuthKey)", Con001)
                                                                        Cmd003.Parameters.AddWithValue("@NID", NID)
                                                                        Cmd003.Parameters.AddWithValue("@UN", UN)
                                                                        Cmd003.Parameters.AddWithValue("@Amount", AmntRvt)
                                                                        Cmd003.Parameters.AddWithValue("@UNChld", UNChld)
                                                                        Cmd003.Parameters.AddWithValue("@OpBal", OpBal)
                                                                        Cmd003.Parameters.AddWithValue("@OpNwBal", OpNwBal)
                                                                        Cmd003.Parameters.AddWithValue("@ChldbalOP", ChldbalOP)
                                                                        Cmd003.Parameters.AddWithValue("@ChldNwBal", ChldNwBal)
                                                                        Cmd003.Parameters.AddWithValue("@Source", GetSource)
                                                                        Cmd003.Parameters.AddWithValue("@IpAddress", UrlIpAddress)
                                                                        Cmd003.Parameters.AddWithValue("@CreatedDate", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                                                                        Cmd003.Parameters.AddWithValue("@AuthKey", Auth_Key)
                                                                        ' A failed ledger insert is only logged here. The
                                                                        ' balances were already moved at
                                                                        ' `RevertBalance_DMT`, and the method still goes on
                                                                        ' to build the success reply.
                                                                        Try
                                                                            Con001.Open()
                                                                            Cmd003.ExecuteNonQuery()
                                                                        Catch exLedger As Exception
                                                                            ErrorLogTab = ErrorLogTab.Insert(0, System.DateTime.Now & "Error Ret Ledger :" & exLedger.Message & exLedger.StackTrace & vbNewLine)
                                                                        End Try
                                                                    End Using
                                                                End Using

                                                                ' `UpdtdDMTBal` receives the parent's balance after
                                                                ' the move in both modes; the success message
                                                                ' reports it as the requester's new balance.
                                                                Using Con01 As New MySqlConnection(ConStr1), Cmd01 As New MySqlCommand("Select " & Bal & " as Balance from UserInfo where UName=@UName", Con01)
                                                                    Cmd01.Parameters.AddWithValue("@UName", UN)
                                                                    Con01.Open()
                                                                    Using Dr3 As MySqlDataReader = Cmd01.ExecuteReader
                                                                        If Dr3.Read Then
                                                                            UpdtdDMTBal = Dr3!Balance
                                                                        End If
                                                                    End Using
                                                                End Using

                                                                ' `UpdtdBal` is reused here and now holds the
                                                                ' child's balance after the move, replacing the
                                                                ' parent's earlier value.
                                                                Using ConChd As New MySqlConnection(ConStr1)
                                                                    Using CmdchD As New MySqlCommand("Select " & Bal & " as Balance from UserInfo where UName=@UName", ConChd)
                                                                        CmdchD.Parameters.AddWithValue("@UName", UNChld)
                                                                        ConChd.Open()
                                                                        Using Dr4 As MySqlDataReader = CmdchD.ExecuteReader
                                                                            If Dr4.Read Then
                                                                                UpdtdBal = Dr4!Balance
                                                                            End If
                                                                        End Using
                                                                    End Using
                                                                End Using

                                                                ' The child, found by `Rvtfrm`, gets the debit
                                                                ' notice with its own new balance, and the parent
                                                                ' gets the credit notice with the parent's new
                                                                ' balance.
                                                                ObjFunction.RevertDebitNotification_DMT(Rvtfrm, AmntRvt, UpdtdBal, mno, Mode)
                                                                ObjFunction.RevertCreditNotification_DMT(mno, AmntRvt, UpdtdDMTBal, Rvtfrm, Mode)

                                                                ' Both success messages have the same shape; only
                                                                ' the wording of the balance kind differs by Mode.
                                                                If Mode = "dmt" Then
                                                                    Ret = " Your Rs " & AmntRvt & " Payment Revert Is Succesfull." & _
                                                                    "Your new DMT Balance is Rs." & UpdtdDMTBal & _
                                                                    " New DMT Balance of " & Rvtfrm & " is Rs " & UpdtdBal & "."
                                                                Else
                                                                    Ret = " Your Rs " & AmntRvt & " Payment Revert Is Succesfull." & _
                                                                    "Your new balance is Rs." & UpdtdDMTBal & _
                                                                    " New Balance of " & Rvtfrm & " is Rs " & UpdtdBal & "."
                                                                End If

                                                                Return Ret
                                                            Else
                                                                Ret = " Try After Sometime..."
                                                                Return Ret
                                                            End If
                                                        Else
                                                            Ret = "You Dont have sufficient Balance to Revert."
                                                            Return Ret
                                                        End If
                                                    End If
                                                End Using
                                            End Using
                                        End Using
                                    Else
                                        Ret = "User Is not Parent Of Yours."
                                        Return Ret
                                    End If
                                Else
                                    Ret = "Your Mobile Number Or PIN is Incorrect."
                                    Return Ret
                                End If
                            End Using
                        End Using
                    End Using
                Catch ex1 As Exception
                    ' `Insert(0)` puts newer entries first. The separator is inserted after the
                    ' error text, so it appears above that entry in the log.
                    ErrorLogTab = ErrorLogTab.Insert(0, System.DateTime.Now & "Error Ret Json :" & ex1.Message & ex1.StackTrace & vbNewLine)
                    ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                    Ret = "Try After SomeTime."
                End Try
                ' This Return is reached both after the inner catch and when the child lookup
                ' returns no row.
                Return Ret
            Else
                Ret = "Your account is inactive."
                Return Ret
            End If
        Catch ex As Exception
            ' This catch logs the failure and returns a general error message.
            ErrorLogTab = ErrorLogTab.Insert(0, "Error in Json_Ret " & ex.Message & ex.StackTrace & vbNewLine)
            ' Errors raised before the account check, such as a non-integer amount, end here with
            ' the same text the inner catch uses.
            Ret = "Try After SomeTime."
            Return Ret
        End Try
    End Function

End Class
