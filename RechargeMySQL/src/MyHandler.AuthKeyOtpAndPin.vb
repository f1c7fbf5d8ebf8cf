Imports System.Web
Imports System.Net.Mail
Imports System.IO
Imports System.Data
Imports System.Web.HttpServerUtility
Imports System.XML
Imports System.Text
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data.DataSet
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports agsXMPP
Imports System.Collections
Imports System.Collections.ArrayList
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography


Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    ''' <summary>
    ''' Runs the caller's query as given and expects the columns AutoNo, MobileNo, Message,
    ''' CreatedDtTime, Channel and ReadMsg. Each row becomes an anonymous object in the returned
    ''' ArrayList. On an error the exception is logged and the rows read so far are returned.
    ''' </summary>
    Public Function GetSrchInbox(query As String)
        Dim alDetail As New ArrayList

        Try
            Using conn1 As New MySqlConnection(ConStr1)
                Using cmd1 As New MySqlCommand(query, conn1)
                    cmd1.CommandTimeout = 14400
                    conn1.Open()
                    Dim datetimee As Date
                    Dim CalculatedTick As TimeSpan
                    Using dr2 As MySqlDataReader = cmd1.ExecuteReader
                        While dr2.Read
                            datetimee = dr2.Item("CreatedDtTime")
                            Dim d As Date = datetimee
                            ' The epoch has Kind Unspecified, so ToLocalTime treats it as UTC and
                            ' shifts it to local time. On a +05:30 machine the epoch becomes
                            ' 05:30, so a stored time of 1970-01-01 05:30:10 gives 10 seconds. The
                            ' "+0530" suffix is fixed text whatever zone the machine uses.
                            Dim unixTimeStampInTicks As Date = New DateTime(1970, 1, 1, 0, 0, 0, 0)
                            Dim dt2 As Date = unixTimeStampInTicks
                            CalculatedTick = d - dt2.ToLocalTime
                            alDetail.Add(New With {.autono = dr2.Item("AutoNo"), _
                                                   .mob = dr2.Item("MobileNo"), _
                                                   .msg = dr2.Item("Message"), _
                                                   .[date] = "\Date(" & CalculatedTick.TotalSeconds & "000+0530)\", _
                                                   .chnl = dr2.Item("Channel"), _
                                                   .readmsg = dr2.Item("ReadMsg")})
                        End While
                    End Using


                End Using
            End Using

        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, " dr1 Closed in GetSrchInbox." & ex.Message & ex.StackTrace & vbNewLine)

        End Try
        Return alDetail


    End Function

    ''' <summary>
    ''' Finds the user by mobile number and picks the key column by mode: "gprsapp" uses
    ''' GprsApp_Key, and "json" or "gprsweb" use Json_Key. Returns "" when AuthKey equals the stored
    ''' key, and "UnAuthorized Access." for an unknown mobile or a mismatch.
    ''' </summary>
    Public Function checkAuthKey(ByVal mno As String, ByVal AuthKey As String, ByVal GenerateOtp As Boolean, ByVal mode As String)
        Dim d1 As New DictUserDetail
        Dim number As New Text.StringBuilder
        Static rr As New Random
        Dim MSG As String = ""
        Dim GeneratedOtp As String = ""
        Dim GetAuthKeyValue As String = ""
        Dim GetUserName As String
        Dim AuthKeyColumnName As String = ""
        If UserDetailDictionary.ContainsKey(mno) Then
            d1 = CType(UserDetailDictionary.Item(mno), DictUserDetail)
            GetUserName = d1.UserNamee.ToString
            If mode = "gprsapp" Then
                GetAuthKeyValue = d1.GprsApp_Keyy.ToString
                AuthKeyColumnName = "GprsApp_Key"
            ElseIf mode = "json" Or mode = "gprsweb" Then
                GetAuthKeyValue = d1.Json_Keyy.ToString
                AuthKeyColumnName = "Json_Key"
            End If
            If GetAuthKeyValue <> AuthKey Then
                MSG = "UnAuthorized Access."
                ' With GenerateOtp, a digit code is texted and written into the same key column,
                ' so the OTP replaces the stored key until checkOTP accepts it and stores a new
                ' key.
                If GenerateOtp = True Then
                    Dim AllowChar = "0123456789"
                    Dim aa As Integer

                    ' Next with equal bounds returns the lower bound, so aa is always 6 and the
                    ' code has six digits.
                    aa = rr.Next(6, 6)
                    Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                        For i = 1 To aa
                            Dim buf(3) As Byte
                            rng.GetBytes(buf)
                            ' Each digit comes from four bytes of the cryptographic generator,
                            ' read as a UInt32 and taken modulo 10.
                            Dim x = CInt(BitConverter.ToUInt32(buf, 0) Mod CUInt(AllowChar.Length))
                            number.Append(AllowChar.Substring(x, 1))
                        Next
                    End Using
                    GeneratedOtp = number.ToString
                    ' Without an "OTP" template, nothing is sent or stored and the key is
                    ' unchanged. With an empty template text, no SMS is sent but the code is still
                    ' stored.
                    If SmsTemplateDictionary.ContainsKey("OTP") Then
                        Dim TemplateDetail = SmsTemplateDictionary.Item("OTP")
                        Dim SMSText As String = TemplateDetail.TemplateValuee.ToString
                        If SMSText <> String.Empty Then
                            SMSText = SMSText.Replace("<OTP>", GeneratedOtp)
                            ObjFunction.SendSMS(mno, SMSText)
                        End If
                        Using conn As MySqlConnection = New MySqlConnection(ConStr1)
                            Using cmd As MySqlCommand = New MySqlCommand("update userinfo set " & AuthKeyColumnName & "=@AuthKey where mobileno=@mobileno", conn)
                                cmd.Parameters.AddWithValue("@AuthKey", GeneratedOtp)
                                cmd.Parameters.AddWithValue("@mobileno", mno)
                                conn.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                        ' Reloads the cached user entry so later key and OTP checks compare
                        ' against the value just written.
                        ObjFunction.UpdateUsersDict(mno, GetUserName)
                    End If
                End If
            End If
        Else
            MSG = "UnAuthorized Access."
        End If
        Return MSG
    End Function

    ''' <summary>
    ''' Rejects "" and "undefined" before any lookup, then checks without OTP generation, so a
    ''' failed validation never sends a code.
    ''' </summary>
    Public Function ValidateAuthKey(ByVal mno As String, ByVal getAuthKey As String, ByVal mode As String)
        Dim status = ""
        If getAuthKey = "" Or getAuthKey = "undefined" Then
            status = "UnAuthorized Access."
            Return status
        Else
            status = checkAuthKey(mno, getAuthKey, False, mode)
            Return status
        End If
    End Function

    ''' <summary>
    ''' Compares Otp with the current key column, which checkAuthKey filled with the OTP. On a match
    ''' it stores the caller's AuthKey as the new key and refreshes the cache. Returns "Invalid
    ''' OTP." on a mismatch and "" otherwise.
    ''' </summary>
    Public Function checkOTP(ByVal mno As String, ByVal Otp As String, ByVal AuthKey As String, ByVal mode As String)
        Dim d1 As New DictUserDetail
        Dim number As New Text.StringBuilder
        Static rr2 As New Random
        Dim GetAuthKeyValue As String = ""
        Dim GetUserName As String
        Dim AuthKeyColumnName As String = ""
        Dim msg As String = ""
        If UserDetailDictionary.ContainsKey(mno) Then
            d1 = CType(UserDetailDictionary.Item(mno), DictUserDetail)
            GetUserName = d1.UserNamee.ToString
            If mode = "gprsapp" Then
                GetAuthKeyValue = d1.GprsApp_Keyy.ToString
                AuthKeyColumnName = "GprsApp_Key"
            ElseIf mode = "json" Or mode = "gprsweb" Then
                GetAuthKeyValue = d1.Json_Keyy.ToString
                AuthKeyColumnName = "Json_Key"
            End If
            If GetAuthKeyValue <> Otp Then
                msg = "Invalid OTP."
            Else
                Using conn As MySqlConnection = New MySqlConnection(ConStr1)
                    Using cmd As MySqlCommand = New MySqlCommand("update userinfo set " & AuthKeyColumnName & "=@AuthKey where mobileno=@mobileno", conn)
                        cmd.Parameters.AddWithValue("@AuthKey", AuthKey)
                        cmd.Parameters.AddWithValue("@mobileno", mno)
                        conn.Open()
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                ObjFunction.UpdateUsersDict(mno, GetUserName)
            End If
        End If
        Return msg
    End Function

    ''' <summary>
    ''' FailAttempt counts the tries left. A wrong pin lowers it by one, and a wrong pin at 0 sets
    ''' IsActive False. Example: 2 with a wrong pin gives 1 and "Invalid pin."; 2 with the right pin
    ''' resets it to 5 and gives "True"; 4 with the right pin writes nothing and gives "True".
    ''' </summary>
    Public Function checkpin(mno As String, pin As String)
        Dim status = ""
        If UserDetailDictionary.ContainsKey(mno) Then
            Dim dictEnt = UserDetailDictionary.Item(mno)
            Dim GetPin As String = dictEnt.pinn.ToString
            Dim FailAttempt = dictEnt.FailAttemptt
            Dim UName = dictEnt.UserNamee.ToString
            If GetPin = pin Then
                ' A count of 0 reports the account as blocked even when the pin is right.
                If (FailAttempt = 0) Then
                    status = "Your Account has been Blocked due to Invalid Entries of Pin."
                ElseIf (FailAttempt < 3) Then

                    Using conn3 As MySqlConnection = New MySqlConnection(ConStr1)
                        Using cmd3 As MySqlCommand = New MySqlCommand("update userinfo set FailAttempt=5 where mobileno=@mobileno", conn3)
                            cmd3.Parameters.AddWithValue("@mobileno", mno)
                            conn3.Open()
                            cmd3.ExecuteNonQuery()
                        End Using
                    End Using
                    ObjFunction.UpdateUsersDict(mno, UName)
                    status = "True"
                Else
                    status = "True"
                End If
            Else
                If (FailAttempt = 0) Then
                    Using conn3 As MySqlConnection = New MySqlConnection(ConStr1)
                        Using cmd3 As MySqlCommand = New MySqlCommand("update userinfo set IsActive=False where mobileno=@mobileno", conn3)
                            cmd3.Parameters.AddWithValue("@mobileno", mno)
                            conn3.Open()
                            cmd3.ExecuteNonQuery()
                        End Using
                    End Using
                    ObjFunction.UpdateUsersDict(mno, UName)
                    status = "Your Account has been Blocked due to Invalid Entries of Pin."
                Else
                    FailAttempt = FailAttempt - 1
                    Using conn3 As MySqlConnection = New MySqlConnection(ConStr1)
                        Using cmd3 As MySqlCommand = New MySqlCommand("update userinfo set FailAttempt=@FailAttempt where mobileno=@mobileno", conn3)
                            cmd3.Parameters.AddWithValue("@FailAttempt", FailAttempt)
                            cmd3.Parameters.AddWithValue("@mobileno", mno)
                            conn3.Open()
                            cmd3.ExecuteNonQuery()
                        End Using
                    End Using
                    ObjFunction.UpdateUsersDict(mno, UName)
                    status = "Invalid pin."
                End If
            End If
        Else
            status = "Invalid MobileNo."
        End If
        Return status
    End Function
    ''' <summary>
    ''' Maps short operator codes to lowercase operator names, ignoring case. An unknown code
    ''' returns "". Note that "dthairtel" maps to "airtel", not "airteldth".
    ''' </summary>
    Public Function Selvivik(Ser As String)
        Dim serv As String = ""
        If LCase(Ser) = "ma" Then
            serv = "airtel"
        ElseIf LCase(Ser) = "mi" Then
            serv = "idea"
        ElseIf LCase(Ser) = "mv" Then
            serv = "vodafone"
        ElseIf LCase(Ser) = "md" Or LCase(Ser) = "mds" Then
            serv = "docomo"
        ElseIf LCase(Ser) = "mb" Or LCase(Ser) = "mbs" Then
            serv = "bsnl"
        ElseIf LCase(Ser) = "mr" Then
            serv = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            serv = "reliancejio"
        ElseIf LCase(Ser) = "mm" Then
            serv = "mts"
        ElseIf LCase(Ser) = "mvv" Or LCase(Ser) = "mvvs" Then
            serv = "videocon"
        ElseIf LCase(Ser) = "mu" Or LCase(Ser) = "mus" Then
            serv = "uninor"
        ElseIf LCase(Ser) = "maa" Then
            serv = "aircel"
        ElseIf LCase(Ser) = "da" Then
            serv = "airteldth"
        ElseIf LCase(Ser) = "dd" Then
            serv = "dishtv"
        ElseIf LCase(Ser) = "dvv" Then
            serv = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            serv = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            serv = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            serv = "tatasky"
        ElseIf LCase(Ser) = "dthairtel" Then
            serv = "airtel"
        End If
        Return serv
    End Function
    ''' <summary>
    ''' Rewrites an incoming command into "+"-separated form using the sender's pin from
    ''' UserDetailDictionary, and returns "" for an unregistered sender. msgg holds the text before
    ''' the first "+", or "" when there is no "+". For example, with pin P, "BAL" becomes "bal+P".
    ''' </summary>
    Public Function Selvivik_SmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim msgg As String = ""
        Dim op As String = ""
        Dim pin As String
        If UserDetailDictionary.ContainsKey(mob) Then
            Dim getUser = UserDetailDictionary.Item(mob)
            pin = getUser.pinn
        Else
            op = ""
            Return op
        End If
        If Msg.Contains("+") Then
            msgg = Msg.Substring(0, Msg.IndexOf("+"))
        End If
        ' Example: "bal+X" has two parts, so only the keyword is replaced, giving "bal+X"; a plain
        ' "bal" gets the pin appended.
        If LCase(Msg) = "bal" Or LCase(msgg) = "bal" Then
            Dim getpin() As String = Msg.Split("+")
            If (getpin.Length > 1) Then
                op = Msg.Replace(getpin(0), "bal")
            Else
                op = Msg.Replace(Msg, "bal" & "+" & pin)
            End If
        ElseIf LCase(msgg) = "dl" Then
            Dim getpin() As String = Msg.Split("+")
            If (getpin.Length > 2) Then
                ' Both branches rename the keyword to "chkbal", but the pin is added only when
                ' there are at most two parts. For example, "dl+5" becomes "chkbal+5+P" and
                ' "dl+5+6" becomes "chkbal+5+6".
                op = Msg.Replace(msgg, "chkbal")
            Else
                op = Msg.Replace(msgg, "chkbal")
                op = op & "+" & pin
            End If
        ElseIf LCase(msgg) = "pass" Then
            Dim d3 As String = Msg.Substring(0, Msg.IndexOf("+"))
            op = Msg.Replace(d3, "rstpin")
            Dim getMob() As String = op.Split("+")
            op = getMob(0) + "+" + getMob(1) + "+" + pin
        ElseIf LCase(msgg) = "chgpin" Then
            Dim d3 As String = Msg.Substring(0, Msg.IndexOf("+"))
            op = Msg.Replace(d3, "chgpin")
            Dim getMob() As String = op.Split("+")
            ' The current pin goes before the new value: "chgpin+NEW" becomes "chgpin+P+NEW".
            op = getMob(0) + "+" + pin + "+" + getMob(1)
        ElseIf LCase(Msg) = "last" Or LCase(msgg) = "last" Then
            Dim getpin() As String = Msg.Split("+")
            If (getpin.Length > 1) Then
                op = Msg.Replace(getpin(0), "last")
            Else
                op = Msg.Replace(Msg, "last" & "+" & pin)
            End If

        ElseIf LCase(msgg) = "tfr" Then
            Dim d3 As String = Msg.Substring(0, Msg.IndexOf("+"))
            op = Msg.Replace(d3, "tfr")
            Dim getMob() As String = op.Split("+")
            ' Swaps the second and third parts and appends the pin: "tfr+A+B" becomes "tfr+B+A+P".
            ' With fewer than three parts the result is "". The ret and reg branches follow the
            ' same rule.
            If getMob.Length > 2 Then op = getMob(0) + "+" + getMob(2) + "+" + getMob(1) + "+" + pin Else op = ""
        ElseIf LCase(msgg) = "ret" Then
            Dim d3 As String = Msg.Substring(0, Msg.IndexOf("+"))
            op = Msg.Replace(d3, "ret")
            Dim getMob() As String = op.Split("+")
            If getMob.Length > 2 Then op = getMob(0) + "+" + getMob(2) + "+" + getMob(1) + "+" + pin Else op = ""
        ElseIf LCase(msgg) = "reg" Then
            Dim d3 As String = Msg.Substring(0, Msg.IndexOf("+"))
            op = Msg.Replace(d3, "reg")
            Dim getMob() As String = op.Split("+")
            If getMob.Length > 2 Then op = getMob(0) + "+" + getMob(2) + "+" + getMob(1) + "+" + pin Else op = ""
        ElseIf LCase(Msg).Contains("cr") Then
            Dim getpin() As String = Msg.Split("+")
            If (getpin.Length > 1) Then
                op = Msg.Replace(getpin(0), "last")
            Else
                op = Msg.Replace(Msg, "last" & "+" & pin)
            End If
        ElseIf LCase(msgg) = "status" Then
            Dim getpin() As String = Msg.Split("+")
            If (getpin.Length > 1) Then
                op = Msg.Replace(getpin(0), "status")
            Else
                op = Msg.Replace(Msg, "status" & "+" & pin)
            End If

        End If
        Return op
    End Function

    ''' <summary>
    ''' A second code table with different codes from Selvivik. "t" maps to "tataindicom", a name
    ''' Selvivik never returns. Matching ignores case, and an unknown code returns "".
    ''' </summary>
    Public Function RK(Ser As String)
        Dim serv As String = ""
        If LCase(Ser) = "au" Then
            serv = "airtel"
        ElseIf LCase(Ser) = "i" Then
            serv = "idea"
        ElseIf LCase(Ser) = "v" Then
            serv = "vodafone"
        ElseIf LCase(Ser) = "d" Or LCase(Ser) = "dn" Then
            serv = "docomo"
        ElseIf LCase(Ser) = "br" Or LCase(Ser) = "b" Then
            serv = "bsnl"
        ElseIf LCase(Ser) = "r" Then
            serv = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            serv = "reliancejio"
        ElseIf LCase(Ser) = "m" Then
            serv = "mts"
        ElseIf LCase(Ser) = "t" Then
            serv = "tataindicom"
        ElseIf LCase(Ser) = "ac" Then
            serv = "aircel"
        ElseIf LCase(Ser) = "av" Then
            serv = "airteldth"
        ElseIf LCase(Ser) = "dv" Then
            serv = "dishtv"
        ElseIf LCase(Ser) = "vv" Then
            serv = "videocond2h"
        ElseIf LCase(Ser) = "bv" Then
            serv = "reliancebigtv"
        ElseIf LCase(Ser) = "sv" Then
            serv = "sundirect"
        ElseIf LCase(Ser) = "tv" Then
            serv = "tatasky"
        End If
        Return serv
    End Function

End Class
