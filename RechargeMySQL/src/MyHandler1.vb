Imports System.Text
Imports System.Web
Imports System.Security.Cryptography

''' <summary>
''' MyHandler1 inherits RedCorona.Net.SubstitutingFileReader. Its functions look users up by mobile
''' number in the shared UserDetailDictionary and reach MySQL through short-lived connections built
''' from ConStr1, each closed by its Using block.
''' </summary>
Public Class MyHandler1
    Inherits RedCorona.Net.SubstitutingFileReader
    ''' <summary>
    ''' Returns 0 when the mobile is not in the dictionary, 1 when the user's flag for the requested
    ''' channel is true, and 2 otherwise. Example: source "SMS" lowercases to "sms", obj.Smss
    ''' converts to True, and the result is 1.
    ''' </summary>
    Function CheckSource(ByVal Mobile As String, ByVal source As String)
        ' Starting at "False" means a known mobile with an unrecognised source falls through to
        ' result 2.
        Dim str As String = "False"
        Dim source1 As Integer = 0
        Dim obj As New DictUserDetail
        If UserDetailDictionary.ContainsKey(Mobile) Then
            obj = UserDetailDictionary(Mobile)
            If LCase(source) = "sms" Then
                str = Convert.ToBoolean(obj.Smss)
            ElseIf LCase(source) = "gprsapp" Then
                str = Convert.ToBoolean(obj.GprsAppp)
            ElseIf LCase(source) = "gprsweb" Then
                str = Convert.ToBoolean(obj.GprsWebb)
            ElseIf LCase(source) = "json" Then
                str = Convert.ToBoolean(obj.Jsonn)
            ElseIf LCase(source) = "api" Then
                str = Convert.ToBoolean(obj.Apii)
            ElseIf LCase(source) = "gtalk" Or LCase(source) = "yahoo" Or LCase(source) = "fb" Or LCase(source) = "rg" Then
                str = Convert.ToBoolean(obj.Gtalkk)
            End If
            ' str holds the text "True" or "False" from the Boolean assigned above, and VB
            ' converts it back to Boolean implicitly for this test.
            If (str) Then
                source1 = 1
            Else
                source1 = 2
            End If
        Else
            source1 = 0
        End If

        Return source1
    End Function
    ''' <summary>
    ''' Returns 1 when the balance left after deducting Amt stays at or above BalanceCap, otherwise
    ''' 0. Example: Bal 500, cap 100: Amt 400 leaves exactly 100 and passes (1), while Amt 450
    ''' leaves 50 and fails (0).
    ''' </summary>
    Function CheckBalanceCap(ByVal Bal As Long, ByVal Amt As Long, ByVal BalanceCap As Long)
        Dim total = Bal - Amt
        If (total >= BalanceCap) Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Builds HTML option tags for the user's direct children one level down (Admin to Distributor,
    ''' Distributor to Dealer, Dealer to User). Children are matched on Parent equal to the caller's
    ''' stored user name. An unknown mobile yields an empty string.
    ''' </summary>
    Function GetMobileNo(ByVal MobileNo As Long, ByVal PIN As String)
        Dim Option_Lst As String = ""
        Dim str As String = ""
        Dim TypeNamee As String
        Dim UserNamee As String
        Dim str11 As New Object

        Try
            'Getting TypeNamee And UserNamee From Dictionary through MobileNo

            If UserDetailDictionary.ContainsKey(MobileNo.ToString) Then
                str11 = UserDetailDictionary(MobileNo.ToString)
                TypeNamee = str11.TypeNamee
                UserNamee = str11.UserNamee
                ' "%20" in the cached user name is turned into a space before it is used as the
                ' @Parent value.
                UserNamee = UserNamee.ToString.Replace("%20", " ")

                Option_Lst = ""
                ' For any other TypeNamee, str stays empty. If the query then fails, the Catch
                ' below swallows the error because str is empty, and the caller receives an empty
                ' list.
                If TypeNamee = "Admin" Then
                    str = "select UName,MobileNo from UserInfo where TypeName='Distributor' and Parent=@Parent"
                ElseIf TypeNamee = "Distributor" Then
                    str = "select UName,MobileNo from UserInfo where TypeName='Dealer' and Parent=@Parent"
                ElseIf TypeNamee = "Dealer" Then
                    str = "select UName,MobileNo from UserInfo where TypeName='User' and Parent=@Parent"
                End If
                Using Con As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand(str, Con)
                        ' The parent name travels as a parameter, so it never becomes part of the
                        ' SQL text.
                        cmd.Parameters.AddWithValue("@Parent", UserNamee)
                        Con.Open()
                        Using dr As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
                            While dr.Read
                                ' Each row becomes one option whose value and visible text are the
                                ' child's mobile number, followed by the HTML-encoded name in
                                ' brackets. Rows are appended in reader order.
                                Option_Lst += "<option value= " & dr("MobileNo") & ">" & dr("MobileNo") & "(" & HttpUtility.HtmlEncode(dr("UName").ToString) & ") </option>"
                            End While
                        End Using
                    End Using
                End Using
            End If
        Catch ex As Exception


            ' A bare Throw rethrows with the original stack, but only when a query had been
            ' chosen. Otherwise the error is dropped and whatever Option_Lst holds is returned.
            If str <> "" Then Throw
        End Try
        Return Option_Lst
    End Function
    ''' <summary>
    ''' Uses the same lookup and hierarchy as GetMobileNo but returns plain text. Example: children
    ''' A with 111 and B with 222 give "A(111)||B(222)||", keeping the trailing separator.
    ''' </summary>
    Function GetChildNames(ByVal MobileNo As Long, ByVal PIN As String)

        Dim BankList As String = ""
        Dim str As String = ""
        Dim str11 As New Object
        Dim TypeNamee As String
        Dim UserNamee As String
        Try
            'Getting TypeNamee And UserNamee From Dictionary through MobileNo

            If UserDetailDictionary.ContainsKey(MobileNo.ToString) Then
                str11 = UserDetailDictionary(MobileNo.ToString)
                TypeNamee = str11.TypeNamee
                UserNamee = str11.UserNamee
                UserNamee = UserNamee.ToString.Replace("%20", " ")

                BankList = ""
                If TypeNamee = "Admin" Then
                    str = "select UName,MobileNo from UserInfo where TypeName='Distributor' and Parent=@Parent"
                ElseIf TypeNamee = "Distributor" Then
                    str = "select UName,MobileNo from UserInfo where TypeName='Dealer' and Parent=@Parent"
                ElseIf TypeNamee = "Dealer" Then
                    str = "select UName,MobileNo from UserInfo where TypeName='User' and Parent=@Parent"
                End If
                Using Con As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand(str, Con)
                        cmd.Parameters.AddWithValue("@Parent", UserNamee)
                        Con.Open()
                        Using dr As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
                            While dr.Read
                                ' Unlike GetMobileNo, the name here is not HTML-encoded, and the
                                ' "||" separator follows every entry.
                                BankList += dr("UName") & "(" & dr("MobileNo") & ")||"
                            End While
                        End Using
                    End Using
                End Using
            End If
        Catch ex As Exception


            ' Errors are rethrown only when a query text was chosen, exactly as in GetMobileNo.
            If str <> "" Then Throw
        End Try
        Return BankList

    End Function
    ''' <summary>
    ''' Runs the caller-supplied SQL text unchanged and maps each row to an anonymous object with
    ''' short property names. The result set must contain every column read below, or the reader
    ''' raises an error for the missing name.
    ''' </summary>
    Function GetSrchRecharge(ByVal query As String)
        Dim ItemList As New ArrayList
        Try
            Using Con As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand(query, Con)
                    Con.Open()
                    Using Dr As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
                        While Dr.Read()
                            Dim utc As Date = Dr("CurTime")
                            Dim starttime As Date = New DateTime(1970, 1, 1, 0, 0, 0, 0)
                            ' 1970-01-01 has Kind Unspecified, so ToLocalTime treats it as UTC and
                            ' shifts it into the local zone. Subtracting that from the local
                            ' timestamp gives seconds since the Unix epoch.
                            Dim TimeElapsed As TimeSpan = (utc - starttime.ToLocalTime())
                            Dim ProcessTime As Date = Dr("ProcessTime")
                            Dim starttime1 As Date = New DateTime(1970, 1, 1, 0, 0, 0, 0)
                            Dim TimeElapsed1 As TimeSpan = (ProcessTime - starttime1.ToLocalTime())
                            Dim SmsTo As String = Dr("SMSTo").ToString
                            Dim SendSmss As String = Dr("SendSms").ToString
                            Dim SimTransId As String = Dr("SimTransId").ToString
                            Dim transid As String = Dr("Transid").ToString
                            Dim clienttransid As String = Dr("ClientTransID").ToString
                            Dim smstext As String = Dr("SMSText").ToString
                            Dim smsfrom As String = Dr("SMSFrom").ToString
                            Dim ipaddress As String = Dr("IpAddress").ToString
                            ' Only a value that is exactly one space is shown as "-". Empty
                            ' strings and other whitespace pass through unchanged.
                            If SmsTo = " " Then
                                SmsTo = "-"
                            End If
                            If SendSmss = " " Then
                                SendSmss = "-"
                            End If
                            If SimTransId = " " Then
                                SimTransId = "-"
                            End If
                            If transid = " " Then
                                transid = "-"
                            End If
                            If clienttransid = " " Then
                                clienttransid = "-"
                            End If
                            If smstext = " " Then
                                smstext = "-"
                            End If
                            If smsfrom = " " Then
                                smsfrom = "-"
                            End If
                            If ipaddress = " " Then
                                ipaddress = "-"
                            End If
                            ' Appending "000" to TotalSeconds turns whole seconds into
                            ' milliseconds, for example 86400 becomes "\Date(86400000+0530)\".
                            ' Columns not copied into locals, such as AutoNo or Amount, go into
                            ' the object as raw reader values.
                            ItemList.Add(New With {.autono = Dr("AutoNo"), .mob = Dr("RechargeMobileno"), .ser = Dr("Service"), .sertyp = Dr("SerType"), .amt = Dr("Amount"), .chnl = Dr("Channel"), .sts = Dr("Status"), .chnlbal = Dr("ChannelBalance"), .simbal = Dr("SimBalance"), .src = Dr("Source"), .reqdur = Dr("RequestDuration"), .resdur = Dr("ResponseDuration"), .prstime = "\Date(" & TimeElapsed1.TotalSeconds & "000+0530)\", .simtxid = SimTransId, .txid = transid, .clnttxid = clienttransid, .smstxt = smstext, .smsfrm = smsfrom, .curtimr = "\Date(" & TimeElapsed.TotalSeconds & "000+0530)\", .usr = Dr("UserName"), .simorsms = Dr("SimOrSMS"), .sendsms = SendSmss, .smsto = SmsTo, .repcnt = Dr("ReProcess_Count"), .ipadd = ipaddress})

                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' The bare Throw rethrows with the original stack, and the Using blocks still close
            ' the connection first.
            Throw
        End Try
        Return ItemList
    End Function
    ''' <summary>
    ''' Follows the same row-to-anonymous-object pattern for inbox messages, using CreatedDtTime for
    ''' the date. With no Try block, any exception propagates directly.
    ''' </summary>
    Function GetSrchInbox(ByVal query As String)
        Dim ItemList As New ArrayList
        Using Con As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand(query, Con)
                Con.Open()
                Using Dr As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
                    While Dr.Read()
                        Dim utc As Date = Dr("CreatedDtTime")
                        Dim starttime As Date = New DateTime(1970, 1, 1, 0, 0, 0, 0)
                        ' The epoch arithmetic and the "000" millisecond suffix are the same as
                        ' for CurTime in GetSrchRecharge.
                        Dim TimeElapsed As TimeSpan = (utc - starttime.ToLocalTime())
                        ItemList.Add(New With {.autono = Dr("AutoNo"), .mob = Dr("MobileNo"), .msg = Dr("Message"), .date = "\Date(" & TimeElapsed.TotalSeconds & "000+0530)\", .chnl = Dr("Channel"), .readmsg = Dr("ReadMsg")})
                    End While
                End Using
            End Using
        End Using
        Return ItemList
    End Function

    ''' <summary>
    ''' Each of these fields gets its own connection object built from ConStr, which differs from
    ''' ConStr1 used in the local Using blocks. They are created whenever a MyHandler1 is
    ''' constructed.
    ''' </summary>
    Dim frmcon99 As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(ConStr)
    Dim frmcon100 As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(ConStr)
    Dim frmcon111 As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(ConStr)
    Dim frmcon122 As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(ConStr)
    Dim frmcon133 As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(ConStr)
    Dim ConRec As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(ConStr)
    ''' <summary>
    ''' Compares pin with the cached pinn and treats the cached FailAttemptt as a remaining-attempts
    ''' counter. It returns "True", "Invalid pin.", the blocked message, "Invalid MobileNo.", or an
    ''' empty string.
    ''' </summary>
    Function checkpin(ByVal mno As String, ByVal pin As String)
        Dim obj As Object
        Dim str As String = ""
        Dim FailedAttempt As Object
        Dim syn As String
        If UserDetailDictionary.ContainsKey(mno) Then
            obj = UserDetailDictionary(mno)
            syn = obj.pinn.ToString
            FailedAttempt = obj.FailAttemptt
            Dim UserName As String = obj.UserNamee.ToString

            ' Any exception inside this Try is swallowed. Because str is assigned only after each
            ' update and ObjFunction.UpdateUsersDict call, a failure there returns an empty string
            ' instead of a message.
            Try

                ' With a correct pin, a counter of 0 still rejects the user as blocked. A counter
                ' of 1 or 2 is reset to 5 before "True" is returned, and a counter of 3 or more is
                ' left as it is. Example: counter 2 with the right pin stores 5 and returns
                ' "True".
                If syn = pin Then
                    If FailedAttempt = 0 Then
                        str = "Your Account has been Blocked due to Invalid Entries of Pin."
                    Else
                        If FailedAttempt < 3 Then

                            Using Con5 As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                                Using cmd5 As New MySql.Data.MySqlClient.MySqlCommand("update userinfo set FailAttempt=5 where mobileno=@mno", Con5)
                                    cmd5.Parameters.AddWithValue("@mno", mno)
                                    Con5.Open()
                                    cmd5.ExecuteNonQuery()
                                End Using
                            End Using
                            ObjFunction.UpdateUsersDict(mno, UserName)
                        End If
                        str = "True"
                    End If
                Else
                    ' With a wrong pin, a counter already at 0 sets IsActive False and reports the
                    ' block. Any other value is decremented and stored. Example: from 5, five
                    ' wrong pins bring it to 0, and the sixth deactivates the account.
                    If FailedAttempt = 0 Then

                        Using Con5 As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                            Using cmd5 As New MySql.Data.MySqlClient.MySqlCommand("update userinfo set IsActive=False where mobileno=@mno", Con5)
                                cmd5.Parameters.AddWithValue("@mno", mno)
                                Con5.Open()
                                cmd5.ExecuteNonQuery()
                            End Using
                        End Using
                        ObjFunction.UpdateUsersDict(mno, UserName)
                        str = "Your Account has been Blocked due to Invalid Entries of Pin."

                    Else
                        ' FailedAttempt is an Object, so this subtraction and the comparisons
                        ' above rely on VB late binding over the cached value.
                        FailedAttempt = FailedAttempt - 1
                        Using Con6 As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                            Using cmd6 As New MySql.Data.MySqlClient.MySqlCommand("update userinfo set FailAttempt=@FailAttempt where mobileno=@mno", Con6)
                                cmd6.Parameters.AddWithValue("@FailAttempt", FailedAttempt)
                                cmd6.Parameters.AddWithValue("@mno", mno)
                                Con6.Open()
                                cmd6.ExecuteNonQuery()
                            End Using
                        End Using

                        ObjFunction.UpdateUsersDict(mno, UserName)
                        str = "Invalid pin."

                    End If
                End If

            Catch ex As Exception
            End Try
        Else
            str = "Invalid MobileNo."
        End If
        Return str
    End Function

    ''' <summary>
    ''' Compares AuthKey with the stored key for the mode and returns an empty string on a match. On
    ''' a mismatch it returns "UnAuthorized Access.", and if GenerateOtp is set, it also texts a
    ''' six-digit code and stores it in that mode's key column, where checkOTP later compares it.
    ''' </summary>
    Function checkAuthKey(ByVal mno As String, ByVal AuthKey As String, ByVal GenerateOtp As Boolean, ByVal mode As String)
        Dim obj As New DictUserDetail
        Dim UserName, UserAuthKey, GeneratedKey, FinalMessage, Message, Columnn As String
        Dim obj1 As Object

        Dim str As New System.Text.StringBuilder
        Static rand As New Random()

        Dim AllowableCharacters As String
        Dim length As Integer
        Dim index As Integer
        Dim x As Integer
        Dim rngByte(0) As Byte
        Message = ""
        Columnn = ""
        UserAuthKey = ""
        GeneratedKey = ""
        If UserDetailDictionary.ContainsKey(mno) Then
            obj = UserDetailDictionary(mno)
            UserName = obj.UserNamee.ToString
            ' A mode other than gprsapp, json or gprsweb leaves both UserAuthKey and Columnn
            ' empty.
            If mode = "gprsapp" Then
                UserAuthKey = obj.GprsApp_Keyy.ToString
                Columnn = "GprsApp_Key"
            ElseIf mode = "json" Or mode = "gprsweb" Then
                UserAuthKey = obj.Json_Keyy.ToString
                Columnn = "Json_Key"
            End If
            If UserAuthKey <> AuthKey Then
                Message = "UnAuthorized Access."
                If GenerateOtp = True Then
                    AllowableCharacters = "0123456789"
                    ' Random.Next returns minValue when minValue equals maxValue, so length is
                    ' always 6.
                    length = rand.Next(6, 6)
                    Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                        For index = 1 To length
                            Do
                                ' Bytes 250 to 255 are drawn again so the remaining 250 values map
                                ' evenly onto ten digits, 25 each. Example: byte 137 gives 137 Mod
                                ' 10 = 7, which appends "7".
                                rng.GetBytes(rngByte)
                            Loop While rngByte(0) >= 250
                            x = rngByte(0) Mod AllowableCharacters.Length
                            str.Append(AllowableCharacters.Substring(x, 1))
                        Next
                    End Using
                    GeneratedKey = str.ToString()
                    ' Without an "OTP" template, nothing is sent or stored, but the unauthorized
                    ' message is still returned.
                    If SmsTemplateDictionary.ContainsKey("OTP") Then
                        obj1 = SmsTemplateDictionary.Item("OTP")
                        FinalMessage = obj1.TemplateValuee.ToString

                        ' An empty template skips the SMS, yet the key column is still overwritten
                        ' with the new code.
                        If FinalMessage <> String.Empty Then
                            FinalMessage = FinalMessage.Replace("<OTP>", GeneratedKey)
                            ObjFunction.SendSMS(CLng(mno), FinalMessage)
                        End If
                        Using ConnN1 As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                            ' A column name cannot be a parameter, so it is concatenated. It comes
                            ' only from the two literals chosen above by mode, while the values go
                            ' through @Key and @mno.
                            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("update userinfo set " + Columnn + "=@Key where mobileno=@mno", ConnN1)
                                cmd.Parameters.AddWithValue("@Key", GeneratedKey)
                                cmd.Parameters.AddWithValue("@mno", mno)
                                ConnN1.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                        ObjFunction.UpdateUsersDict(mno, UserName)
                    End If
                End If
            End If
        Else
            Message = "UnAuthorized Access."
        End If
        Return Message
    End Function
    ''' <summary>
    ''' Checks Otp against the mode's key column, where checkAuthKey stored the generated code. On a
    ''' match, AuthKey replaces it in userinfo and the cache is refreshed through
    ''' ObjFunction.UpdateUsersDict. The expected order is checkAuthKey with GenerateOtp True, then
    ''' this call with the texted code.
    ''' </summary>
    Function checkOTP(ByVal mno As String, ByVal Otp As String, ByVal AuthKey As String, ByVal mode As String)
        Dim obj As New DictUserDetail
        Dim UserName, UserAuthKey, Message, Columnn As String

        Dim str As New System.Text.StringBuilder
        Static rand As New Random()

        Message = ""
        Columnn = ""
        UserAuthKey = ""
        If UserDetailDictionary.ContainsKey(mno) Then
            obj = UserDetailDictionary(mno)
            UserName = obj.UserNamee.ToString
            If mode = "gprsapp" Then
                UserAuthKey = obj.GprsApp_Keyy.ToString
                Columnn = "GprsApp_Key"
            ElseIf mode = "json" Or mode = "gprsweb" Then
                UserAuthKey = obj.Json_Keyy.ToString
                Columnn = "Json_Key"
            End If

            ' A match returns an empty string, and so does a mobile missing from the dictionary,
            ' because Message starts as "" and nothing else sets it.
            If UserAuthKey <> Otp Then
                Message = "Invalid OTP."
            Else
                Using ConnN1 As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand("update userinfo set " + Columnn + "=@Key where mobileno=@mno", ConnN1)
                        cmd.Parameters.AddWithValue("@Key", AuthKey)
                        cmd.Parameters.AddWithValue("@mno", mno)
                        ConnN1.Open()
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                ObjFunction.UpdateUsersDict(mno, UserName)

            End If
        End If

        Return Message
    End Function

    ''' <summary>
    ''' Rejects an empty key or the literal "undefined" without a dictionary lookup. Otherwise it
    ''' delegates to checkAuthKey with GenerateOtp False, so no SMS is sent, and an empty result
    ''' means the key matched.
    ''' </summary>
    Public Function ValidateAuthKey(ByVal mno As String, ByVal getAuthKey As String, ByVal mode As String)
        Dim str As String = ""
        If getAuthKey = "" Or getAuthKey = "undefined" Then
            str = "UnAuthorized Access."
            Return str
        Else
            str = checkAuthKey(mno, getAuthKey, False, mode)
            Return str
        End If
    End Function
End Class
