Imports System.Collections.Concurrent
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports agsXMPP
Imports RedCorona.Net
Imports System.Web
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports WebSocket4Net
Imports MultipartForm
Imports System.Linq


Partial Public Class MyHandler
    Inherits SubstitutingFileReader


    ''' <summary>
    ''' Moves AmntTfr from the account identified by mno and pin to the child account Tfrto, and
    ''' returns a message string for the user on every outcome, success or refusal. It checks in
    ''' order: the global transfer switch, the minimum amount, a negative amount, whether the sender
    ''' is active, the credentials, the parent link, a recent duplicate and the balance cap. Only
    ''' then does ObjFunction.AddBalance_DMT move the money, after which a ledger row is inserted
    ''' and both parties are notified.
    ''' </summary>
    Private Function Json_Gprs_Tfr(ByVal mno As String, ByVal pin As String, ByVal AmntTfr As String, ByVal Tfrto As String, ByVal GetSource As String, ByVal Auth_Key As String, ByVal UrlIpAddress As String, ByVal Mode As String)
        Dim Status As String = ""
        Dim TfrBy As String = ""
        Dim TfrToName As String = ""
        Dim TypeUserTfr As String = ""
        Dim TfrToParent As String = ""
        Dim CrNewBalance As String = ""
        Dim DrNewBalance As String = ""
        Dim TxMinute As Object = ""
        Dim ischeck As Boolean = False
        Dim BalColumn As Object = 0
        Dim TableName As String = ""
        Dim Tfr_Active = ""
        Dim Ischild As String = ""
        Dim checkstatus As String = ""
        Dim TfrId = 0
        Dim BalanceCap As Integer = 0

        Try
            ' Only the exact, case-sensitive text "dmt" selects the DMT column and ledger table.
            ' Any other Mode uses Balance and CrDrDetail.
            If Mode = "dmt" Then
                BalColumn = "DMT_Balance"
                TableName = "crdrdetail_dmtf"
            Else
                BalColumn = "Balance"
                TableName = "CrDrDetail"
            End If
            ' A missing TfrActive setting leaves transfers enabled. Only the exact text "False"
            ' blocks them.
            If GlobalSettingDict.ContainsKey("TfrActive") Then
                Dim ObjTfrActive = GlobalSettingDict("TfrActive")
                Tfr_Active = ObjTfrActive.Vall
                If Tfr_Active = "False" Then
                    Status = " Sorry you cannot transfer your amount because Transfer Service is InActive."
                    Return Status
                End If
            End If
            Dim TfrLimitBalance As Object = ""
            ' Convert.ToInt32 throws on text that is not a whole number, such as "100.50", and the
            ' outer Catch turns that into "Try After SomeTime.". With a TfrLimit of 10, an amount
            ' of 5 is refused and 10 passes.
            If GlobalSettingDict.ContainsKey("TfrLimit") Then
                Dim ObjTfrLimitBalance = GlobalSettingDict("TfrLimit")
                TfrLimitBalance = ObjTfrLimitBalance.Vall
                If Convert.ToInt32(AmntTfr) < Convert.ToInt32(TfrLimitBalance) Then
                    Status = " Sorry you cannot transfer your amount Less then " & TfrLimitBalance & "."
                    Return Status
                End If
            End If
            ' This check only decides anything when there is no TfrLimit setting or the limit is
            ' negative. Otherwise a negative amount has already failed the minimum check. Zero
            ' passes.
            If Convert.ToInt32(AmntTfr) < 0 Then
                Status = " Amount cannot be less then Zero."
                Return Status
            End If

            ' Only the exact result "1" continues. Any other value returns "Your account is
            ' inactive.".
            checkstatus = ObjFunction.IsActive(mno)
            If checkstatus = "1" Then
                Try
                    Dim CrBalance As Object = 0

                    ' The sender must match both PIN and mobile number, so a wrong PIN gets the
                    ' same reply as an unknown number. Aliasing BalColumn as Balance lets every
                    ' later read use one column name in both modes.
                    Using Dcon3 As New MySqlConnection(ConStr1)
                        Using cmd1 As New MySqlCommand("select UName," & BalColumn & " as Balance,Parent,TypeName from userinfo where pin=@pin and MobileNo = @mno", Dcon3)
                            cmd1.Parameters.AddWithValue("@pin", pin)
                            cmd1.Parameters.AddWithValue("@mno", mno)
                            Dcon3.Open()
                            Using resultout As MySqlDataReader = cmd1.ExecuteReader
                                If resultout.Read Then
                                    CrBalance = resultout("Balance")
                                    TfrBy = resultout("UName")
                                    TypeUserTfr = resultout("TypeName")
                                    ' IsChild takes the sender first and the recipient second, and
                                    ' only "1" allows the transfer. Parent names are stored with
                                    ' "%20" for spaces, so the replacement restores them before
                                    ' the notify-dictionary lookup below.
                                    Ischild = ObjFunction.IsChild(mno, Tfrto)
                                    If Ischild = "1" Then
                                        Dim ObjDict As New DictUserDetail
                                        ObjDict = UserDetailDictionary(Tfrto)
                                        TfrToName = ObjDict.UserNamee
                                        TfrToParent = ObjDict.Parentt.Replace("%20", " ")

                                        ' TxMinute goes into the INTERVAL clause exactly as
                                        ' stored. A setting of -5 therefore makes the query look
                                        ' back five minutes from NOW().
                                        Dim MinuteDict As New Object
                                        If GlobalSettingDict.ContainsKey("Minute") Then
                                            MinuteDict = GlobalSettingDict("Minute")
                                            TxMinute = MinuteDict.Vall.ToString
                                        End If

                                        Dim chkDayTimeMinute As String = ""

                                        If GlobalSettingDict.ContainsKey("CheckDayTimeMinute") Then
                                            Dim MinuteDict1 As New Object
                                            MinuteDict1 = GlobalSettingDict("CheckDayTimeMinute")
                                            chkDayTimeMinute = MinuteDict1.Vall
                                        End If
                                        Dim whereclause As String
                                        ' When CheckDayTimeMinute is "False", only the time window
                                        ' applies. Any other value, including a missing setting,
                                        ' also requires the earlier row to be dated today, so rows
                                        ' from before midnight are not counted.
                                        If chkDayTimeMinute = "False" Then

                                            whereclause = "SELECT * FROM " & TableName & " where Amount=" & AmntTfr & " and CrName=@CrName and CreatedDate > DATE_ADD(NOW(),INTERVAL " & TxMinute & " MINUTE)"

                                        Else
                                            whereclause = "SELECT * FROM " & TableName & " where Amount=" & AmntTfr & " and CrName=@CrName and CreatedDate > DATE_ADD(NOW(),INTERVAL " & TxMinute & " MINUTE) and DATE_FORMAT(CreatedDate, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "'"

                                        End If

                                        ' The duplicate check matches the same amount and the
                                        ' recipient's user name as CrName, and a single matching
                                        ' row refuses the transfer. Returning inside the Using
                                        ' blocks still closes the reader and the connection.
                                        Using Dcon4 As New MySqlConnection(ConStr1)
                                            Using cmd2 As New MySqlCommand(whereclause, Dcon4)
                                                cmd2.Parameters.AddWithValue("@CrName", TfrToName)
                                                Dcon4.Open()
                                                Using resultout1 As MySqlDataReader = cmd2.ExecuteReader

                                                    If resultout1.Read Then

                                                        Status = "You can not Transfer with same amount to same user for " & TxMinute & " min(s)."

                                                        Return Status
                                                    End If
                                                End Using
                                            End Using
                                        End Using

                                        ' BalCapp comes from the notify entry of the recipient's
                                        ' parent name and stays 0 when there is none. Only a
                                        ' CheckBalanceCap result of 1 lets the transfer go ahead.
                                        ' Every other value gives the BalanceCap refusal.
                                        Dim BalCapp As Object = 0
                                        If NotifyUserDetailDictionary.ContainsKey(TfrToParent) Then
                                            Dim ObjNotifyDict As New DictUserNotify
                                            ObjNotifyDict = NotifyUserDetailDictionary(TfrToParent)
                                            BalCapp = ObjNotifyDict.BalanceCapp
                                        End If

                                        BalanceCap = CheckBalanceCap(Convert.ToDecimal(CrBalance), Convert.ToDecimal(AmntTfr), Convert.ToDecimal(BalCapp))

                                        If BalanceCap = 1 Then
                                            ' Reads the recipient's balance before the transfer to
                                            ' seed the ledger figures. If no row matches,
                                            ' CrNewBalance stays "" and assigning it to a Decimal
                                            ' below throws. The inner Catch then replies "Try
                                            ' After SomeTime." because nothing has moved yet.
                                            Using Dcon2 As New MySqlConnection(ConStr1)
                                                Using cmd3 As New MySqlCommand("Select " & BalColumn & " as Balance from UserInfo where UName=@UName ", Dcon2)
                                                    cmd3.Parameters.AddWithValue("@UName", TfrToName)
                                                    Dcon2.Open()
                                                    Using resultout2 As MySqlDataReader = cmd3.ExecuteReader
                                                        If resultout2.Read Then
                                                            CrNewBalance = resultout2("Balance")
                                                        End If
                                                    End Using
                                                End Using
                                            End Using
                                            Dim PbalV As Decimal = 0
                                            Dim PNewV As Decimal = 0
                                            Dim CbalV As Decimal = 0
                                            Dim CNewV As Decimal = 0

                                            ' The ledger figures are computed here, not read back.
                                            ' With a sender balance of 500, a recipient balance of
                                            ' 200 and an amount of 100: CbalV=500, CNewV=400,
                                            ' PbalV=200 and PNewV=300.
                                            CbalV = CrBalance
                                            CNewV = CrBalance - Convert.ToInt32(AmntTfr)
                                            PbalV = CrNewBalance
                                            PNewV = CrNewBalance + Convert.ToInt32(AmntTfr)

                                            ' Every refusal up to this point returns without
                                            ' writing anything in this method. Once this call
                                            ' returns True, ischeck lets the inner Catch still
                                            ' report success if a later step throws.
                                            ischeck = ObjFunction.AddBalance_DMT(TfrToName, TfrBy, AmntTfr, Mode)

                                            If ischeck = True Then
                                                ' FindNextNo supplies the id of the new row. The
                                                ' insert uses positional VALUES, so the order must
                                                ' match the table's columns: id, sender, two fixed
                                                ' texts, amount, recipient, sender again, recipient
                                                ' before and after, sender before and after, source,
                                                ' IP, timestamp and auth key. This write goes
                                                ' through ConStr, while every read uses ConStr1.
                                                TfrId = FindNextNo(TableName)
                                                Using Dcon As New MySqlConnection(ConStr)
                                                    Using cmd As New MySqlCommand("Insert into " & TableName & " values(" & TfrId & ",@TfrBy,'Cash','Balance'," & AmntTfr & ",@TfrToName,@TfrBy," & PbalV & "," & PNewV & "," & CbalV & "," & CNewV & ",@GetSource,@UrlIpAddress,'" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss") & "',@AuthKey)", Dcon)
                                                        cmd.Parameters.AddWithValue("@TfrBy", TfrBy)
                                                        cmd.Parameters.AddWithValue("@TfrToName", TfrToName)
                                                        cmd.Parameters.AddWithValue("@GetSource", GetSource)
                                                        cmd.Parameters.AddWithValue("@UrlIpAddress", UrlIpAddress)
                                                        cmd.Parameters.AddWithValue("@AuthKey", Auth_Key)
                                                        Dcon.Open()
                                                        cmd.ExecuteNonQuery()
                                                    End Using
                                                End Using

                                                ' Both balances are read again after the transfer,
                                                ' so the notifications and the reply show stored
                                                ' values rather than PNewV and CNewV.
                                                Using Dcon2 As New MySqlConnection(ConStr1)
                                                    Using cmd3 As New MySqlCommand("Select " & BalColumn & " as Balance from UserInfo where UName=@UName ", Dcon2)
                                                        cmd3.Parameters.AddWithValue("@UName", TfrToName)
                                                        Dcon2.Open()
                                                        Using resultout2 As MySqlDataReader = cmd3.ExecuteReader
                                                            If resultout2.Read Then
                                                                CrNewBalance = resultout2("Balance")
                                                            End If
                                                        End Using
                                                    End Using
                                                End Using

                                                Using Dcon4 As New MySqlConnection(ConStr1)
                                                    Using cmd4 As New MySqlCommand("Select " & BalColumn & " as Balance from UserInfo where UName=@UName ", Dcon4)
                                                        cmd4.Parameters.AddWithValue("@UName", TfrBy)
                                                        Dcon4.Open()
                                                        Using resultout3 As MySqlDataReader = cmd4.ExecuteReader
                                                            If resultout3.Read Then
                                                                DrNewBalance = resultout3("Balance")
                                                            End If
                                                        End Using
                                                    End Using
                                                End Using
                                                '' For Sms Notification
                                                '' For Credit Sms
                                                ObjFunction.PaymentCreditNotification_DMT(Tfrto, AmntTfr, CrNewBalance, mno, Mode)
                                                ''For Debit Sms
                                                ObjFunction.PaymentDebitNotification_DMT(mno, AmntTfr, DrNewBalance, Tfrto, Mode)


                                                ' The two replies differ only by the word "DMT".
                                                ' Both name the recipient by the Tfrto value that
                                                ' was passed in, not by the user name found for it.
                                                If Mode = "dmt" Then
                                                    Status = " Your Rs " & AmntTfr & " Payment Transfer Is Succesfull.Your new DMT Balance is Rs." & DrNewBalance & " New DMT Balance of " & Tfrto & " is Rs " & CrNewBalance & "."
                                                Else
                                                    Status = " Your Rs " & AmntTfr & " Payment Transfer Is Succesfull.Your new Balance is Rs." & DrNewBalance & " New Balance of " & Tfrto & " is Rs " & CrNewBalance & "."
                                                End If
                                                Return Status

                                            Else
                                                ' Reached when AddBalance_DMT returns False. In that
                                                ' case no ledger row is inserted.
                                                Status = "Try After SomeTime..."
                                                Return Status
                                            End If
                                        Else
                                            Status = "You Dont have sufficient BalanceCap to Transfer."
                                            Return Status
                                        End If
                                    Else
                                        Status = "User Is not Parent Of Yours."
                                        Return Status
                                    End If
                                Else
                                    Status = "Your Mobile Number Or PIN is Incorrect."
                                    Return Status
                                End If
                            End Using
                        End Using
                    End Using
                Catch ex As Exception

                    ' Each entry is inserted at the front of ErrorLogTab, so the separator added
                    ' second ends up above the message it belongs to.
                    ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & "Error Tfr Json :" & ex.Message & ex.StackTrace & vbCrLf)
                    ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                    ' If the money has already moved, an exception in the ledger insert, the
                    ' balance reads or the notifications still gives a success reply, just without
                    ' the new balances.
                    If ischeck = True Then
                        Status = " Your Rs " & AmntTfr & " Payment Transfer Is Succesfull."
                    Else
                        Status = "Try After SomeTime."
                    End If
                End Try
                ' Reached only after the inner Catch, because every path through its Try returns
                ' directly.
                Return Status
            Else
                Status = "Your account is inactive."
                Return Status
            End If
        Catch ex As Exception
            ' Catches failures in the settings checks and in IsActive, chiefly a non-numeric
            ' AmntTfr or TfrLimit.
            ErrorLogTab = ErrorLogTab.Insert(0, "Error in Json_Tfr " & ex.Message & ex.StackTrace & vbCrLf)
            Status = "Try After SomeTime."
        End Try
        ' Reached only after the outer Catch has set Status.
        Return Status
    End Function
End Class
