Imports System.Text
Imports RedCorona.Net
Imports System.Web
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports GateWayLogic

Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    ''' <summary>
    ''' Returns the newest Debitdetail rows for the user cached under mno. With mode "old" the
    ''' result is one string, with each row as seven comma-separated fields ended by "&lt;/br&gt;".
    ''' Any other mode returns an ArrayList of anonymous objects, which can be empty. Failures are
    ''' logged, and whatever text was built so far is returned.
    ''' </summary>
    Private Function Json_Gprs_DrList(ByVal mno As String, ByVal GetSource As String, ByVal mode As String)
        Dim sta As String = ""
        Try
            Dim Debitdetailview As String
            Dim CreatedDate As String
            Dim DebitType As String
            Dim CreditToUser As String
            Dim AdminCharge As String
            Dim PaymentType As String
            Dim SenderName As String
            ' Filled only when mode is not "old". It is returned as it stands even with no rows,
            ' so the "No Debit Record Found." text applies only to mode "old".
            Dim da As New ArrayList
            Dim Remark As String
            Dim CurrentBalance As String
            Dim Amount As String
            Dim UserName As String = ""


            ' The user is found only through the in-memory cache keyed by mobile number. The query
            ' below filters on the cached user name, not on mno.
            If UserDetailDictionary.ContainsKey(mno) Then
                Dim GetUserDetail As New DictUserDetail
                GetUserDetail = UserDetailDictionary(mno)
                UserName = GetUserDetail.UserNamee
                sta = ""
                Debitdetailview = ""

                ' Sources are compared in lower case, so "JSON" and "json" both pick the ten-row
                ' query. Messaging sources get three rows. Any other source stops here before the
                ' database is touched, in either mode.
                If LCase(GetSource) = "json" Or LCase(GetSource) = "gprsapp" Or LCase(GetSource) = "api" Or LCase(GetSource) = "gprsweb" Or LCase(GetSource) = "rg" Then
                    Debitdetailview = "select  * from Debitdetail where username=@username order by autono desc limit 10"
                ElseIf LCase(GetSource) = "sms" Or LCase(GetSource) = "gtalk" Or LCase(GetSource) = "yahoo" Or LCase(GetSource) = "fb" Then
                    Debitdetailview = "select * from Debitdetail where username=@username order by autono desc limit 3"
                Else
                    sta = "Invalid Source."
                    Return sta
                End If

                Using vcon As New MySqlConnection(ConStr)
                    Using vcmd As New MySqlCommand(Debitdetailview, vcon)
                        vcmd.Parameters.AddWithValue("@username", UserName)
                        ' 14400 seconds is four hours.
                        vcmd.CommandTimeout = 14400
                        vcon.Open()
                        Using dr As MySqlDataReader = vcmd.ExecuteReader
                            While dr.Read
                                ' The mode test is exact and case-sensitive, so "Old" takes the
                                ' object-list path.
                                If mode = "old" Then
                                    Amount = Convert.ToString(dr("Amount"))
                                    CurrentBalance = Convert.ToString(dr("CurrentBalance"))
                                    DebitType = Convert.ToString(dr("DebitType"))
                                    CreditToUser = Convert.ToString(dr("CreditToUser"))
                                    PaymentType = Convert.ToString(dr("PaymentType"))
                                    CreatedDate = Convert.ToString(dr("CreatedDate"))
                                    Remark = Convert.ToString(dr("Remark"))
                                    sta = sta & Amount & "," & CurrentBalance & "," & DebitType & "," & CreditToUser & "," & PaymentType & "," & CreatedDate & "," & Remark & "</br>"
                                Else
                                    da.Add(New With {.TfrAmnt = dr("Amount"), .CurBal = dr("CurrentBalance"), .DrType = dr("DebitType"), .CreditFrm = dr("CreditToUser"), .PaymentType = dr("PaymentType"), .CrDate = dr("CreatedDate"), .Remark = dr("Remark")})
                                End If

                            End While
                            ' Returning here leaves the three Using blocks, which closes the
                            ' reader and the connection before the list goes back.
                            If mode <> "old" Then
                                Return da
                            End If
                        End Using
                    End Using
                End Using

                If sta = "" Then
                    sta = "No Debit Record Found."
                End If
            Else
                sta = "Invalid MobileNumber Or Pin."
            End If
        Catch ex As Exception
            ' The newest error goes at the start of the log text.
            ErrorLogTab = ErrorLogTab.Insert(0, "Error in Json_DrList " & ex.Message & ex.StackTrace & vbCrLf)
        End Try
        Return sta
    End Function
    ''' <summary>
    ''' Creates a sub-account one level below the caller and returns a message for every outcome.
    ''' The steps run in this order: PIN check, optional auth key check, active check, hierarchy and
    ''' setting checks, duplicate check, PIN generation, insert, then notification and cache update.
    ''' If mno is active but absent from UserDetailDictionary, the empty Os is returned.
    ''' </summary>
    Private Function Json_Gprs_Reg(ByVal mno As String, ByVal pin As String, ByVal name As String, ByVal Nwmob As String, ByVal city As String, ByVal email As String, ByVal auth_key As String, ByVal GetSource As String)
        Dim status As Object
        Dim UserID As String = ""
        Dim NewPIN As String = ""
        Dim Active As String = ""
        Dim TypeNameparent As String = ""
        Dim TypeName As String = ""
        Dim ParentName As String = ""
        Dim Os As String = ""
        Try
            If pin = Nothing Or pin = "" Then
                Os = "Invalid pin."
                Return Os
            Else
                ' Only these three messages from checkpin stop the call. Any other returned value
                ' lets registration go on.
                Active = checkpin(mno, pin)
                If Active = "Your Account has been Blocked due to Invalid Entries of Pin." Or Active = "Invalid pin." Or Active = "Invalid MobileNo." Then
                    Os = Active
                    Return Os
                End If
                ' The auth key is checked only for sources outside this list, such as "json" or
                ' "gprsapp", and only when the OTP setting is the exact text "True". Only the
                ' "UnAuthorized Access." reply rejects the request.
                If LCase(GetSource) <> "sms" And LCase(GetSource) <> "api" And LCase(GetSource) <> "gprsweb" And LCase(GetSource) <> "gtalk" And LCase(GetSource) <> "fb" And LCase(GetSource) <> "yahoo" Then
                    If GlobalSettingDict.ContainsKey("OTP") Then
                        Dim GetOTPSetting As New DictCommonSettings
                        Dim auth_val As String = ""
                        Dim AuthKeyStatus As String = ""
                        GetOTPSetting = GlobalSettingDict("OTP")
                        Dim Otp As String = GetOTPSetting.Vall
                        If Otp = "True" Then
                            auth_val = auth_key
                            AuthKeyStatus = ValidateAuthKey(mno, auth_val, LCase(GetSource))
                            If AuthKeyStatus = "UnAuthorized Access." Then
                                Os = AuthKeyStatus
                                Return Os
                            End If
                        End If

                    End If
                End If

            End If
            Active = ObjFunction.IsActive(mno)
            If Active = "1" Then
                If UserDetailDictionary.ContainsKey(mno) Then
                    Dim UserDetail As New DictUserDetail
                    UserDetail = UserDetailDictionary(mno)
                    ParentName = UserDetail.UserNamee
                    TypeName = UserDetail.TypeNamee


                    ' This stays 0. It is written into the new row and shown in the reply as the
                    ' starting balance.
                    Dim RegAmt As Object = 0

                    ' Each type can create only the next type down: Admin makes a Distributor,
                    ' Distributor a Dealer, and Dealer a User. TypeNameparent holds the new
                    ' account's type, and because it comes only from these literals it is placed
                    ' straight into SQL text below.
                    If TypeName = "Admin" Then
                        TypeNameparent = "Distributor"
                    ElseIf TypeName = "Distributor" Then
                        TypeNameparent = "Dealer"
                    ElseIf TypeName = "Dealer" Then
                        TypeNameparent = "User"
                    Else
                        Os = "You cannot create User."
                        Return Os
                    End If

                    If TypeName = "Dealer" Then
                        ' A missing CreateDealersUser key lets dealers create users. Only the
                        ' value "False" blocks them.
                        If GlobalSettingDict.ContainsKey("CreateDealersUser") Then
                            Dim CreateUserSettingCap As Object = GlobalSettingDict("CreateDealersUser")
                            Dim CreateUserSetting As String = CreateUserSettingCap.Vall
                            If CreateUserSetting = "False" Then
                                Os = "You cannot create User."
                                Return Os
                            End If
                        End If
                    End If

                    Using con As MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(ConStr)
                        con.Open()
                        Using cmdReg As MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand("select Balance from BalanceCap where TypeName='" & TypeNameparent & "'", con)
                            ' This reads the cap for the new type. If no row exists, status is
                            ' Nothing, and Convert.ToString later turns it into an empty string
                            ' for @status.
                            status = cmdReg.ExecuteScalar
                        End Using

                        ' One query matches either the name or the new number, and only the first
                        ' returned row is compared.
                        Using cmdcheck_1 As MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand("select UName,MobileNo from userinfo where uname=@uname or mobileno=@mobileno", con)
                            cmdcheck_1.Parameters.AddWithValue("@uname", name)
                            cmdcheck_1.Parameters.AddWithValue("@mobileno", Nwmob)
                            Using chck_dr As MySqlDataReader = cmdcheck_1.ExecuteReader()

                                If chck_dr.Read Then
                                    Dim chckUname As Object = ""
                                    Dim chckmob As Object = ""
                                    chckUname = chck_dr("UName")
                                    chckmob = chck_dr("MobileNo")
                                    Dim chck_status As Boolean = False
                                    ' Both fields are tested so that a row matching both gets the
                                    ' combined message, because the later assignment replaces the
                                    ' earlier one.
                                    If name = chckUname Then
                                        Os = "UserName already Exists"
                                        chck_status = True
                                    End If
                                    If Nwmob = chckmob Then
                                        If chck_status = True Then
                                            Os = "UserName and MobileNo already Exists."
                                        Else
                                            Os = "MobileNo already Exists."
                                        End If

                                    End If
                                Else
                                    ' Reached only when no existing row has this name or this
                                    ' number.
                                    UserID = ObjFunction.GetUserId

                                    Dim PwdType As String = ""
                                    Dim CharStr As String = ""
                                    Dim len_pass As Integer
                                    If GlobalSettingDict.ContainsKey("PasswordType") Then
                                        Dim pwd As Object = GlobalSettingDict("PasswordType")
                                        PwdType = pwd.Vall
                                    End If
                                    ' "AN" gives an alphanumeric PIN of 10 or 11 characters, since
                                    ' SecureNext(10, 12) returns 10 or 11. Any other or missing
                                    ' setting gives exactly 4 digits, because SecureNext(4, 4)
                                    ' returns its minimum.
                                    If PwdType = "AN" Then
                                        CharStr = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
                                        len_pass = SecureNext(10, 12)
                                    Else
                                        CharStr = "0123456789"
                                        len_pass = SecureNext(4, 4)
                                    End If

                                    Dim builder = New StringBuilder()
                                    For i = 1 To len_pass
                                        ' SecureNext(0, Length) yields 0 to Length-1, so the index
                                        ' is always valid. For digits that is 0 to 9.
                                        Dim CharChoiceInt As Integer = SecureNext(0, CharStr.Length)
                                        builder.Append(CharStr.Substring(CharChoiceInt, 1))
                                    Next
                                    NewPIN = builder.ToString
                                    ' This cleanup runs after the duplicate check, which used the
                                    ' name as it arrived. "John_Doe" is stored and reported as
                                    ' "John Doe".
                                    name = Trim(name)
                                    name = name.ToString.Replace("_", " ").Replace("+", " ").Replace("%20", " ")
                                    Dim failattempt As Integer
                                    ' Without the FailAttempt setting, the new row gets 0 here.
                                    If GlobalSettingDict.ContainsKey("FailAttempt") Then
                                        Dim failatt As Object = GlobalSettingDict("FailAttempt")
                                        failattempt = failatt.Vall
                                    End If

                                    ' A second connection is used because chck_dr still holds con
                                    ' open for reading.
                                    Using conNewReg As MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(ConStr)
                                        ' No column list is given, so the values must match the
                                        ' table's column order. @mobileno fills two columns, and
                                        ' failattempt, the current time and RegAmt are written
                                        ' into the text directly.
                                        Using CmdInsert As MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Insert into UserInfo values(@name,@userid,@mobileno,@mobileno,@pin,@city,@email,'10'," & failattempt & ",@typename,@parentname,'" & Convert.ToDateTime(Now()).ToString("yyyy-MM-dd HH:mm:ss") & "','" & RegAmt & "',@status,1,1,'*',1,1,0,1,0,0,'*','*','*','*',0,0,0)", conNewReg)
                                            CmdInsert.Parameters.AddWithValue("@name", name)
                                            CmdInsert.Parameters.AddWithValue("@userid", UserID)
                                            CmdInsert.Parameters.AddWithValue("@mobileno", Nwmob)
                                            CmdInsert.Parameters.AddWithValue("@pin", NewPIN)
                                            CmdInsert.Parameters.AddWithValue("@city", city)
                                            CmdInsert.Parameters.AddWithValue("@email", email)
                                            CmdInsert.Parameters.AddWithValue("@typename", TypeNameparent)
                                            CmdInsert.Parameters.AddWithValue("@parentname", ParentName)
                                            CmdInsert.Parameters.AddWithValue("@status", Convert.ToString(status))
                                            conNewReg.Open()
                                            CmdInsert.ExecuteNonQuery()
                                        End Using
                                    End Using

                                    ' Only gprsweb callers get a generic reply. Every other source
                                    ' gets the new PIN in the returned text.
                                    If LCase(GetSource) = "gprsweb" Then
                                        Os = "You will recieve your account details Via sms."
                                    Else
                                        Os = "New MobNo is " & Nwmob & ", UserName=" & name & " ,UserID=" & UserID & ",PIN=" & NewPIN & ",TypeName is " & TypeNameparent & " ,Parent is " & ParentName & " and Your Bal is " & RegAmt & ""
                                    End If

                                    ' Runs for every source after the insert succeeds. An
                                    ' exception in the insert skips both calls.
                                    ObjFunction.UserIDNotification(Nwmob, name, UserID, NewPIN)
                                    ObjFunction.UpdateUsersDict(Nwmob, name)

                                End If
                            End Using
                        End Using
                    End Using
                End If
            Else
                Os = "Your Account is InActive."
            End If
        Catch ex As Exception
            ' Os is returned as it stood when the exception occurred, which is often empty.
            ErrorLogTab = ErrorLogTab.Insert(0, "Error in Json_Reg " & ex.Message & ex.StackTrace & vbCrLf)
        End Try
        Return Os
    End Function

    ''' <summary>
    ''' Returns a random integer from minValue up to but not including maxValue, using four bytes
    ''' from the system cryptographic generator. When maxValue is not above minValue, minValue comes
    ''' back with no randomness.
    ''' </summary>
    Private Shared Function SecureNext(ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        If maxValue <= minValue Then Return minValue
        Dim bytes(3) As Byte
        Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
            rng.GetBytes(bytes)
        End Using
        ' For (0, 62) the range is 62, and the 32-bit value modulo 62 gives 0 to 61 before
        ' minValue is added.
        Dim range As UInteger = CUInt(maxValue - minValue)
        Return minValue + CInt(BitConverter.ToUInt32(bytes, 0) Mod range)
    End Function
End Class
