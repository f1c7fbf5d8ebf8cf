Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Security.Principal
Imports System.Math
Imports System.Collections
Imports System.Net
Imports System.Web
Imports System.Object

Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    ''' <summary>
    ''' Maps a short operator code to a lowercase service name. The test uses LCase, so case is
    ''' ignored: "PAT" and "pat" both give "airtel". Most operators also accept a "p"-prefixed
    ''' variant. A code that matches no branch returns "". The first matching branch decides the
    ''' result.
    ''' </summary>
    Public Function OtoMax_OmService(ByVal Ser As String) ' 23-9-2013
        Dim SerName As String = ""

        If LCase(Ser) = "at" Or LCase(Ser) = "pat" Then
            SerName = "airtel"
        ElseIf LCase(Ser) = "ac" Or LCase(Ser) = "pac" Then
            SerName = "aircel"
        ElseIf LCase(Ser) = "id" Or LCase(Ser) = "pid" Then
            SerName = "idea"
        ElseIf LCase(Ser) = "vd" Or LCase(Ser) = "pvd" Then
            SerName = "vodafone"
        ElseIf LCase(Ser) = "dc" Or LCase(Ser) = "dcs" Or LCase(Ser) = "pdc" Then
            SerName = "docomo"
        ElseIf LCase(Ser) = "bs" Or LCase(Ser) = "bsr" Or LCase(Ser) = "pbs" Then
            SerName = "bsnl"
        ElseIf LCase(Ser) = "rg" Or LCase(Ser) = "rc" Or LCase(Ser) = "prg" Then
            ' In this mapping "rc" means reliance. In OtoMax_GoIndia the same code gives aircel.
            SerName = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            SerName = "reliancejio"
        ElseIf LCase(Ser) = "lp" Or LCase(Ser) = "plp" Then
            SerName = "loop"
        ElseIf LCase(Ser) = "mt" Or LCase(Ser) = "pmt" Then
            SerName = "mts"
        ElseIf LCase(Ser) = "vn" Or LCase(Ser) = "vns" Or LCase(Ser) = "pvn" Then
            SerName = "videocon"
        ElseIf LCase(Ser) = "un" Or LCase(Ser) = "uns" Or LCase(Ser) = "pun" Then
            SerName = "uninor"
        ElseIf LCase(Ser) = "mn" Or LCase(Ser) = "pmn" Then
            SerName = "mtnl"

        ElseIf LCase(Ser) = "atd" Then
            SerName = "airteldth"
        ElseIf LCase(Ser) = "dt" Then
            SerName = "dishtv"
        ElseIf LCase(Ser) = "vt" Then
            SerName = "videocond2h"
        ElseIf LCase(Ser) = "bt" Then
            SerName = "reliancebigtv"
        ElseIf LCase(Ser) = "sd" Then
            SerName = "sundirect"
        ElseIf LCase(Ser) = "ts" Then
            SerName = "tatasky"

        ElseIf LCase(Ser) = "sbm" Then
            SerName = "otherpayment"
        ElseIf LCase(Ser) = "sbd" Then
            SerName = "welsanixbazar"
        ElseIf LCase(Ser) = "sbr" Then
            SerName = "registration"
        End If

        Return SerName
    End Function

    ''' <summary>
    ''' Uses a different code set from OtoMax_OmService, so the same code can give a different name.
    ''' Here "mt" gives "mtnl", but in OtoMax_OmService it gives "mts". An unknown code returns "".
    ''' </summary>
    Public Function OtoMax_PayBill_Asia(ByVal Ser As String)
        Dim SerName As String = ""
        If LCase(Ser) = "at" Then
            SerName = "airtel"
        ElseIf LCase(Ser) = "al" Then
            SerName = "aircel"
        ElseIf LCase(Ser) = "id" Then
            SerName = "idea"
        ElseIf LCase(Ser) = "vf" Then
            SerName = "vodafone"
        ElseIf LCase(Ser) = "td" Or LCase(Ser) = "std" Then
            SerName = "docomo"
        ElseIf LCase(Ser) = "sbs" Then
            SerName = "bsnl"
        ElseIf LCase(Ser) = "rl" Then
            SerName = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            SerName = "reliancejio"
        ElseIf LCase(Ser) = "lm" Then
            SerName = "loop"
        ElseIf LCase(Ser) = "ms" Then
            SerName = "mts"
        ElseIf LCase(Ser) = "vd" Or LCase(Ser) = "svd" Then
            SerName = "videocon"
        ElseIf LCase(Ser) = "un" Or LCase(Ser) = "sun" Then
            SerName = "uninor"

        ElseIf LCase(Ser) = "lm" Then
            SerName = "loop"
        ElseIf LCase(Ser) = "mt" Then
            SerName = "mtnl"

        ElseIf LCase(Ser) = "ad" Then
            SerName = "airteldth"
        ElseIf LCase(Ser) = "dt" Then
            SerName = "dishtv"
        ElseIf LCase(Ser) = "vt" Then
            SerName = "videocond2h"
        ElseIf LCase(Ser) = "bt" Then
            SerName = "reliancebigtv"
        ElseIf LCase(Ser) = "sd" Then
            SerName = "sundirect"
        ElseIf LCase(Ser) = "ts" Then
            SerName = "tatasky"
        End If
        Return SerName
    End Function

    ''' <summary>
    ''' Another code set. Here "dt" gives "tatasky", while the other two mappings give "dishtv".
    ''' Because "rc" is tested first in the aircel branch, it gives "aircel". The reliance branch
    ''' below does not change that.
    ''' </summary>
    Public Function OtoMax_GoIndia(ByVal Ser As String)
        Dim SerName As String = ""

        If LCase(Ser) = "ra" Or LCase(Ser) = "ap" Then
            SerName = "airtel"
        ElseIf LCase(Ser) = "rc" Then
            SerName = "aircel"
        ElseIf LCase(Ser) = "id" Or LCase(Ser) = "ip" Then
            SerName = "idea"
        ElseIf LCase(Ser) = "vf" Or LCase(Ser) = "vp" Then
            SerName = "vodafone"
        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Or LCase(Ser) = "dp" Then
            SerName = "docomo"
        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Then
            SerName = "bsnl"
        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "rc" Or LCase(Ser) = "rp" Then
            SerName = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            SerName = "reliancejio"
        ElseIf LCase(Ser) = "lm" Or LCase(Ser) = "lp" Then
            SerName = "loop"
        ElseIf LCase(Ser) = "ms" Then
            SerName = "mts"
        ElseIf LCase(Ser) = "vi" Or LCase(Ser) = "vis" Then
            SerName = "videocon"
        ElseIf LCase(Ser) = "un" Or LCase(Ser) = "us" Then
            SerName = "uninor"

        ElseIf LCase(Ser) = "mn" Then
            SerName = "mtnl"

        ElseIf LCase(Ser) = "ad" Then
            SerName = "airteldth"
        ElseIf LCase(Ser) = "dd" Then
            SerName = "dishtv"
        ElseIf LCase(Ser) = "dv" Then
            SerName = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            SerName = "reliancebigtv"
        ElseIf LCase(Ser) = "st" Then
            SerName = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            SerName = "tatasky"
        End If
        Return SerName
    End Function


    ''' <summary>
    ''' Builds HTML option elements listing the caller's direct children, one level down the chain
    ''' Admin, Distributor, Dealer, User. A caller not found in UserDetailDictionary, or of type
    ''' "User", gets "".
    ''' </summary>
    Public Function GetMobileNo(ByVal MobileNo As Long, ByVal PIN As String)
        Dim msg As String = ""
        Try
            Dim query As String = "", UserType As String = ""
            Dim UserName As String = ""
            Dim obj As Object = New Object()

            ' The dictionary is keyed by the number's string form. Leading zeros cannot survive
            ' the Long parameter, so stored keys must have none for a match.
            If UserDetailDictionary.ContainsKey(MobileNo.ToString) = True Then
                obj = UserDetailDictionary.Item(MobileNo.ToString)
                ' obj is declared as Object, so TypeNamee and UserNamee are resolved at run time.
                ' A missing member raises an exception, which goes to the Catch below.
                UserType = obj.TypeNamee
                UserName = obj.UserNamee
                ' Stored names may hold "%20" for spaces. It is turned back into a space so the
                ' name equals the Parent column, for example "A%20B" becomes "A B".
                UserName = UserName.ToString.Replace("%20", " ")

                If UserType = "Admin" Then
                    query = "select UName,MobileNo from UserInfo where TypeName='Distributor' and Parent=@Parent"
                ElseIf UserType = "Distributor" Then
                    query = "select UName,MobileNo from UserInfo where TypeName='Dealer' and Parent=@Parent"
                ElseIf UserType = "Dealer" Then
                    query = "select UName,MobileNo from UserInfo where TypeName='User' and Parent=@Parent"
                End If
                If Not UserType = "User" Then
                    Using con As New MySqlConnection(ConStr1),
                              cmd As New MySqlCommand(query, con)
                        cmd.Parameters.AddWithValue("@Parent", UserName)
                        ' The timeout is in seconds, so 14400 allows four hours.
                        cmd.CommandTimeout = 14400
                        con.Open()
                        Using dr1 As MySqlDataReader = cmd.ExecuteReader()
                            While dr1.Read()
                                ' For MobileNo 9876500000 and UName "A&B" this adds "<option
                                ' value= 9876500000>9876500000(A&amp;B) </option>". Only the name
                                ' is HTML-encoded.
                                msg += "<option value= " & dr1("MobileNo") & ">" & dr1("MobileNo") & "(" & HttpUtility.HtmlEncode(dr1("UName").ToString) & ") </option>"
                            End While
                        End Using
                    End Using

                End If
            End If
        Catch ex As Exception
            ' New errors are inserted at the front of ErrorLogTab, so the newest entry comes
            ' first. Options gathered before the failure are still returned.
            ErrorLogTab = ErrorLogTab.Insert(0, " Error in GetMobileNo HttpListener. " & ex.Message & ex.StackTrace & vbNewLine)
        End Try
        Return msg
    End Function


    ''' <summary>
    ''' Runs the given SQL text unchanged and turns each row into an anonymous object with short
    ''' property names. The query must return every column read below, such as SMSTo, ProcessTime
    ''' and ReProcess_Count. Any failure stops reading, and the rows collected so far are still
    ''' returned.
    ''' </summary>
    Public Function GetSrchRecharge(ByVal query As String)
        Dim jarray As New Collections.ArrayList
        Try
            Using con10 As New MySqlConnection(ConStr1),
                      cmd10 As New MySqlCommand(query, con10)
                cmd10.CommandTimeout = 14400
                con10.Open()
                Using dr1 As MySqlDataReader = cmd10.ExecuteReader()
                    While dr1.Read()
                        Dim CurTime As Date, [DAte] As Date, CurTimeMs As String, responsedurationMs As TimeSpan
                        Dim Successduration As TimeSpan, RequestDuration As TimeSpan, Query1 As String
                        Dim CurTime1 As Date, DAte1 As Date, CurTimeMs1 As String
                        Dim SuccessdurationMs As String, responsedurationMs1 As String, RequestDurationMs As String, CusRefID As String
                        Dim TxnID As String, ClientTransID As String, SMSTEXT As String, SMSFROM As String
                        Dim SMSTO As String, SimOrSMS As String, SendSms As String, SimTransId As String
                        Dim T1 As Date, T2 As Date
                        CurTimeMs1 = ""
                        ' ToString turns a NULL (DBNull) column into "", and "" is not replaced by
                        ' "-" below.
                        SMSTO = dr1("SMSTo").ToString
                        SendSms = dr1("SendSms").ToString
                        SimTransId = dr1("SimTransId").ToString
                        CusRefID = dr1("Transid").ToString
                        ClientTransID = dr1("ClientTransID").ToString
                        SMSTEXT = dr1("SMSText").ToString
                        SMSFROM = dr1("SMSFrom").ToString
                        ' This column is assigned without ToString. A NULL value here throws,
                        ' which ends the loop at the Catch.
                        SimOrSMS = dr1("SimOrSMS")

                        ' Only a single space becomes "-". An empty string or longer whitespace
                        ' passes through unchanged.
                        If SMSTO = " " Then
                            SMSTO = "-"
                        End If
                        If SendSms = " " Then
                            SendSms = "-"
                        End If
                        If SimTransId = " " Then
                            SimTransId = "-"
                        End If
                        If CusRefID = " " Then
                            CusRefID = "-"
                        End If
                        If ClientTransID = " " Then
                            ClientTransID = "-"
                        End If
                        If SMSTEXT = " " Then
                            SMSTEXT = "-"
                        End If
                        If SMSFROM = " " Then
                            SMSFROM = "-"
                        End If
                        If SimOrSMS = " " Then
                            SimOrSMS = "-"
                        End If

                        CurTime = dr1("CurTime")
                        ' New DateTime(1970,1,1) has unspecified kind, so ToLocalTime treats it as
                        ' UTC and shifts it to local time. The difference is therefore Unix time
                        ' for a local timestamp. At +05:30, a CurTime of 1970-01-01 05:31 gives 60
                        ' seconds.
                        Dim elapsedTicks As Long = CurTime.Ticks - New DateTime(1970, 1, 1).ToLocalTime().Ticks
                        Dim elapsedSpan As New TimeSpan(elapsedTicks)
                        [DAte] = dr1("ProcessTime")
                        Dim elapsedTicks1 As Long = [DAte].Ticks - New DateTime(1970, 1, 1).ToLocalTime().Ticks
                        Dim elapsedSpan1 As New TimeSpan(elapsedTicks1)

                        ' Appending "000" to the seconds produces milliseconds only when
                        ' TotalSeconds is whole. For example, 1500000000 gives
                        ' "\Date(1500000000000+0530)\", and the offset text is always +0530. The
                        ' .ipadd property is always "", because CurTimeMs1 is never changed after
                        ' it is cleared.
                        jarray.Add(New With {.autono = dr1("AutoNo"), .mob = dr1("RechargeMobileno"), .ser = dr1("Service"), .sertyp = dr1("SerType"), .amt = dr1("Amount"),
                                             .chnl = dr1("Channel"), .sts = dr1("Status"), .chnlbal = dr1("ChannelBalance"), .simbal = dr1("SimBalance"), .reqdur = dr1("RequestDuration"), .resdur = dr1("ResponseDuration"),
                                             .prstime = "\Date(" & elapsedSpan1.TotalSeconds & "000+0530)\", .simtxid = SimTransId, .txid = CusRefID, .clnttxid = ClientTransID, .smstxt = SMSTEXT, .smsfrm = SMSFROM, .curtimr = "\Date(" & elapsedSpan.TotalSeconds & "000+0530)\",
                                             .usr = dr1("UserName"), .simorsms = SimOrSMS, .sendsms = SendSms, .smsto = SMSTO, .repcnt = dr1("ReProcess_Count"), .ipadd = CurTimeMs1})

                    End While
                End Using
            End Using
        Catch ex As Exception
            ' The log text names the reader even when the connection or command failed first.
            ErrorLogTab = ErrorLogTab.Insert(0, " dr1 Closed in GetSrchRecharge. " & ex.Message & ex.StackTrace & vbNewLine)
        End Try

        ' The caller always gets an ArrayList, which is empty when the query returned nothing or
        ' failed before the first row.
        Return jarray
    End Function
End Class
