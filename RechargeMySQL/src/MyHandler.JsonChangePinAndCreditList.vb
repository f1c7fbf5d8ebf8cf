Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Web.HttpServerUtility
Imports System.Web
Imports System.Net.Mail
Imports System.Text
Imports System.IO
Imports System.Math
Imports System.Security.Cryptography
Imports System.Net
Imports util
Imports System.Web.Script.Serialization
Imports System.Web.Mail
Imports System.Collections.Generic

Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    ''' <summary>
    ''' Sends a GET request to url and returns the trimmed response body. A failed request does not
    ''' throw. The exception message, the url and "..3" are returned in place of the body, so
    ''' callers see errors as ordinary text.
    ''' </summary>
    Public Function SendUrl_CyberPlate(ByVal url As String) As Object
        Dim str As String, UrlName As Object
        str = ""
        Try
            UrlName = url
            Try
                Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(UrlName)
                Using response As System.Net.WebResponse = req.GetResponse()
                    Using stream As System.IO.Stream = response.GetResponseStream()
                        Using street As New System.IO.StreamReader(stream)
                            str = street.ReadToEnd()
                        End Using
                    End Using
                End Using
                str = Trim(str)
            Catch ex As Exception
                ' The error text takes the place of the body, so a caller can only tell the two
                ' apart by their content.
                str = ex.Message & " " & UrlName & "..3"
            End Try
            Return str
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, "Error in SendUrl_CyberPlate " & ex.Message)
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Returns an empty string when every check passes, and otherwise the first blocking message.
    ''' The checks run in a fixed order: the JSON service switch, the PIN check and then the OTP
    ''' auth key. Parameters is fixed to "json", so the Select always takes the json case.
    ''' </summary>
    Private Function checkJsonAndAuthKey(ByVal json As String, ByVal mno As String, ByVal pin As String, ByVal Auth_KeyQuery As String)
        Dim Confirm As String
        Dim RepJson As String = ""
        Dim Msg As String = ""
        Dim Auth_Key As String = ""
        RepJson = json
        Dim Parameters As String = "json"
        Select Case LCase(Parameters)
            Case "json"
                Dim JsonValue = New Object
                Dim Response As String
                If GlobalSettingDict.ContainsKey("ActiveJsonWeb") = True Then
                    JsonValue = GlobalSettingDict("ActiveJsonWeb")
                    Response = JsonValue.Vall.ToString
                    ' Only the exact text "False" switches the service off. A missing setting
                    ' leaves it on.
                    If Response = "False" Then
                        Dim message = " "
                        Dim Success = "falseeee"
                        Msg = "Json Web Service is Deactivated."
                        Return Msg
                    End If
                End If
        End Select
        Confirm = checkpin(mno, pin)
        ' Only these three exact replies from checkpin block the request. Any other text counts as
        ' a pass.
        If Confirm = "Your Account has been Blocked due to Invalid Entries of Pin." Or Confirm = "Invalid pin." Or Confirm = "Invalid MobileNo." Then
            Msg = Confirm
            Return Msg
        End If

        'OTP Start
        If GlobalSettingDict.ContainsKey("OTP") Then
            Dim OTPValue As New DictCommonSettings
            Dim Auth_Key1 As String = ""
            Confirm = ""
            OTPValue = GlobalSettingDict("OTP")
            ' The key is checked only when the setting is exactly "True". Only the exact reply
            ' "UnAuthorized Access." blocks.
            Select Case OTPValue.Vall
                Case "True"
                    Auth_Key1 = Auth_KeyQuery
                    Auth_Key = Auth_Key1
                    Confirm = ValidateAuthKey(mno, Auth_Key1, LCase(Parameters))
                    If Confirm = "UnAuthorized Access." Then
                        Msg = Confirm
                        Return Msg
                    End If
            End Select

        End If

        ' Msg is still empty here when every check has passed.
        Return Msg
    End Function

    ''' <summary>
    ''' A code lookup with the same contract as the other operator tables: matching ignores case,
    ''' the first branch that matches wins, and an unknown code gives "". Here "da" maps to
    ''' "airteldth" but "dthairtel" maps to "airtel".
    ''' </summary>
    Public Function GeneralFormatMurli(ByVal Ser As String) As Object
        Dim FormatName As String = ""
        If LCase(Ser) = "ra" Or LCase(Ser) = "pa" Or LCase(Ser) = "ba" Then
            FormatName = "airtel"
        ElseIf LCase(Ser) = "rc" Or LCase(Ser) = "pc" Then
            FormatName = "aircel"
        ElseIf LCase(Ser) = "rl" Then
            FormatName = "loop"
        ElseIf LCase(Ser) = "ri" Or LCase(Ser) = "pi" Or LCase(Ser) = "bi" Then
            FormatName = "idea"
        ElseIf LCase(Ser) = "rv" Or LCase(Ser) = "pv" Or LCase(Ser) = "bv" Then
            FormatName = "vodafone"
        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Or LCase(Ser) = "pd" Then
            FormatName = "docomo"
        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Or LCase(Ser) = "pb" Or LCase(Ser) = "bb" Then
            FormatName = "bsnl"
        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "pr" Or LCase(Ser) = "br" Then
            FormatName = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            FormatName = "reliancejio"
        ElseIf LCase(Ser) = "re" Or LCase(Ser) = "te" Then
            FormatName = "videocon"
        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            FormatName = "uninor"
        ElseIf LCase(Ser) = "rm" Or LCase(Ser) = "pm" Then
            FormatName = "mts"
        ElseIf LCase(Ser) = "ti" Then
            FormatName = "tataindicom"
        ElseIf LCase(Ser) = "da" Then
            FormatName = "airteldth"
        ElseIf LCase(Ser) = "dthairtel" Then
            FormatName = "airtel"
        ElseIf LCase(Ser) = "dd" Then
            FormatName = "dishtv"
        ElseIf LCase(Ser) = "dh" Then
            FormatName = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            FormatName = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            FormatName = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            FormatName = "tatasky"
        ElseIf LCase(Ser) = "eb" Then
            FormatName = "tneb"
        ElseIf LCase(Ser) = "vjh" Then
            FormatName = "vodafonejh"
        ElseIf LCase(Ser) = "ijh" Then
            FormatName = "ideajh"
        ElseIf LCase(Ser) = "es" Then
            FormatName = "sundirecte107"
        ElseIf LCase(Ser) = "ft" Then
            FormatName = "dishtvfta"
        ElseIf LCase(Ser) = "lic" Then
            FormatName = "lic"
        End If

        Return FormatName

    End Function

    ''' <summary>
    ''' Resets a PIN and sends the new one by SMS. With mode "frgt" the caller's own PIN is
    ''' regenerated and only the caller is notified. Otherwise Nwmob must be a child of mno
    ''' according to IsChild, and both parent and child are notified. The account must be active,
    ''' meaning IsActive returns "1".
    ''' </summary>
    Private Function Json_Gprs_ChangPin(ByVal mno As String, ByVal Nwmob As String, ByVal pin As String, ByVal mode As String)
        Dim Status As String = ""
        Dim IsParent As String = "" : Dim Nwname As String = "" : Dim msg As String = ""
        Dim ParentName As String = "" : Dim CUserType As String = "" : Dim UserName As String = ""
        Dim NewPin As String = "" : Dim UpdatePwdQuery As String = ""
        ' The Static Random keeps its state between calls and sets only the PIN length. The
        ' characters come from GetSecureIndex.
        Static chars As New Random
        Try
            Status = ObjFunction.IsActive(mno)
            If Status = "1" Then
                If UserDetailDictionary.ContainsKey(mno) Then
                    Dim UserValue As New DictUserDetail
                    UserValue = UserDetailDictionary(mno)
                    UserName = UserValue.UserNamee
                    If mode = "frgt" Then
                        Dim PasswordTypeValue As Object
                        Dim PasswordTypeValuee As String = ""
                        Dim allowedChars As String = ""
                        If GlobalSettingDict.ContainsKey("PasswordType") Then
                            PasswordTypeValue = GlobalSettingDict("PasswordType")
                            PasswordTypeValuee = PasswordTypeValue.Vall
                        End If
                        ' "AN" draws from 62 letters and digits. Any other value, or no setting at
                        ' all, draws from digits only.
                        If PasswordTypeValuee = "AN" Then
                            allowedChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
                        Else
                            allowedChars = "0123456789"
                        End If
                        ' The upper bound of Next is exclusive, so a PIN has 10 or 11 characters.
                        Dim pwdLen As Integer = chars.Next(10, 12)
                        Dim sb = New StringBuilder()
                        For i As Integer = 1 To pwdLen
                            Dim pos As Integer = GetSecureIndex(allowedChars.Length)
                            sb.Append(allowedChars.Substring(pos, 1))
                        Next
                        NewPin = sb.ToString()
                        ' The database is written first, then UpdateUsersDict runs, then the
                        ' notification. If a later step throws, the PIN in the database has
                        ' already changed, and the catch message reflects that.
                        UpdatePwdQuery = "Update userinfo Set PIN=@pin where MobileNo=@mno"
                        Using objcon As New MySqlConnection(ConStr)
                            Using cmd As New MySqlCommand(UpdatePwdQuery, objcon)
                                cmd.Parameters.AddWithValue("@pin", NewPin)
                                cmd.Parameters.AddWithValue("@mno", mno)
                                objcon.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                        ObjFunction.UpdateUsersDict(mno, UserName)
                        ObjFunction.ChildPinNotification(mno, NewPin)
                        msg = "New Pin will be send by SMS."
                    Else
                        IsParent = ObjFunction.IsChild(mno, Nwmob)
                        ' Only the exact reply "1" lets a parent reset this child's PIN.
                        If IsParent = "1" Then
                            If UserDetailDictionary.ContainsKey(Nwmob) Then
                                UserValue = UserDetailDictionary(Nwmob)
                                Nwname = UserValue.UserNamee
                                ParentName = UserValue.Parentt.ToString.Replace("%20", " ")
                                CUserType = UserValue.TypeNamee
                                Dim PasswordTypeValue As Object
                                Dim PasswordTypeValuee As String = ""
                                Dim allowedChars As String = ""
                                If GlobalSettingDict.ContainsKey("PasswordType") Then
                                    PasswordTypeValue = GlobalSettingDict("PasswordType")
                                    PasswordTypeValuee = PasswordTypeValue.Vall
                                End If
                                If PasswordTypeValuee = "AN" Then
                                    allowedChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
                                Else
                                    allowedChars = "0123456789"
                                End If
                                Dim pwdLen As Integer = chars.Next(10, 12)
                                Dim sb = New StringBuilder()
                                For i As Integer = 1 To pwdLen
                                    Dim pos As Integer = GetSecureIndex(allowedChars.Length)
                                    sb.Append(allowedChars.Substring(pos, 1))
                                Next
                                NewPin = sb.ToString()
                                UpdatePwdQuery = "Update userinfo Set PIN=@pin where MobileNo=@mno"
                                Using objcon As New MySqlConnection(ConStr)
                                    Using cmd As New MySqlCommand(UpdatePwdQuery, objcon)
                                        cmd.Parameters.AddWithValue("@pin", NewPin)
                                        cmd.Parameters.AddWithValue("@mno", Nwmob)
                                        objcon.Open()
                                        cmd.ExecuteNonQuery()
                                    End Using
                                End Using
                                ObjFunction.UpdateUsersDict(Nwmob, Nwname)
                                ' The parent gets the child's new PIN as well as the child.
                                ObjFunction.ParentPinNotification(mno, Nwmob, NewPin)
                                ObjFunction.ChildPinNotification(Nwmob, NewPin)
                                msg = "New Pin will be send by SMS."
                            Else
                                msg = "Invalid MobileNo."
                            End If
                        Else
                            msg = "User Is not Parent Of Yours."
                        End If
                    End If
                Else
                    msg = "Your MobileNo or PIN is Incorrect."
                End If
            Else
                msg = "Your Account Or Parent Account is InActive."
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, "Error in Json_Gprs_ChangPin " & ex.Message & ex.StackTrace & vbNewLine)
            ' The generic message is used because the failure may come after the database update.
            msg = "Pin reset could not be completed. Your pin may have changed; please contact support."
        End Try
        Return msg
    End Function

    ''' <summary>
    ''' Returns the user's most recent creditdetail rows, newest first. The sources json, gprsapp,
    ''' api, gprsweb and rg get 10 rows, and sms, gtalk, yahoo and fb get 3. Mode "old" returns one
    ''' text line per row. Any other mode returns an ArrayList of anonymous objects, so the return
    ''' type depends on mode.
    ''' </summary>
    Private Function Json_Gprs_CrList(ByVal mno As String, ByVal GetSource As String, ByVal mode As String)
        Dim list As String = ""
        Try
            Dim Objlist As ArrayList = New ArrayList()
            Dim User As String = ""
            If UserDetailDictionary.ContainsKey(mno) Then
                Dim UserValue As New DictUserDetail
                UserValue = UserDetailDictionary(mno)
                User = UserValue.UserNamee
                list = "" : Dim Q As String = ""
                If LCase(GetSource) = "json" Or LCase(GetSource) = "gprsapp" Or LCase(GetSource) = "api" Or LCase(GetSource) = "gprsweb" Or LCase(GetSource) = "rg" Then
                    Q = "select * from creditdetail where username=@user order by autono desc limit 10"
                ElseIf LCase(GetSource) = "sms" Or LCase(GetSource) = "gtalk" Or LCase(GetSource) = "yahoo" Or LCase(GetSource) = "fb" Then
                    Q = "select * from creditdetail where username=@user order by autono desc limit 3"
                End If
                Dim Amount, CreditType, CreditBal, DebitFromUser, PaymentType, CreateDate, Remark As String
                Using objcon As New MySqlConnection(ConStr)
                    Using cmd As New MySqlCommand(Q, objcon)
                        cmd.Parameters.AddWithValue("@user", User)
                        cmd.CommandTimeout = 14400
                        objcon.Open()
                        Using dr As MySqlDataReader = cmd.ExecuteReader
                            While dr.Read
                                If mode = "old" Then
                                    Amount = dr("Amount")
                                    CreditBal = dr("CurrentBalance")
                                    CreditType = dr("CreditType")
                                    DebitFromUser = dr("DebitFromUser")
                                    PaymentType = dr("PaymentType")
                                    CreateDate = dr("CreatedDate")
                                    Remark = dr("Remark")
                                    ' Each row becomes
                                    ' "amount,balance,type,from,payment,date,remark" followed by
                                    ' "</br>", with no escaping of commas inside the values.
                                    list = list & Amount & "," & CreditBal & "," & CreditType & "," & DebitFromUser & "," & PaymentType & "," & CreateDate & "," & Remark & "</br>"
                                Else
                                    Objlist.Add(New With {.TfrAmnt = dr("Amount"), .CurBal = dr("CurrentBalance"), .CrType = dr("CreditType"), .DebitFrm = dr("DebitFromUser"), .PaymentType = dr("PaymentType"), .CrDate = dr("CreatedDate"), .Remark = dr("Remark")})
                                End If
                            End While
                            If Not mode = "old" Then
                                ' Returning inside the Using blocks still disposes the reader,
                                ' command and connection. An empty list is returned as an empty
                                ' ArrayList, not as the "No Credit Record Found." text.
                                Return Objlist
                            End If
                        End Using
                    End Using
                End Using
                ' Only mode "old" gets this far, so only that mode can return the no-records text.
                If list = "" Then
                    list = "No Credit Record Found."
                End If
            Else
                list = "Invalid MobileNumber Or Pin."
            End If
            Return list
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, "Error in Json_CrList " & ex.Message & ex.StackTrace & vbNewLine)
        End Try
        ' Reached only after an exception. It returns whatever text had built up by then.
        Return list
    End Function

    ''' <summary>
    ''' Returns an index from 0 to maxValue-1 drawn from four cryptographic random bytes. For
    ''' example, with maxValue 62, a random value of 1000 gives 1000 Mod 62 = 8, which is 'I' in the
    ''' alphanumeric set. A maxValue of 0 throws.
    ''' </summary>
    Private Function GetSecureIndex(ByVal maxValue As Integer) As Integer
        Dim bytes(3) As Byte
        Using rng As New RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        ' The remainder is below maxValue, so it always fits in an Integer.
        Return CInt(BitConverter.ToUInt32(bytes, 0) Mod CUInt(maxValue))
    End Function

End Class
