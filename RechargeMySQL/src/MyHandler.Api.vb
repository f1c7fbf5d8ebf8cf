#Region "Imports"
Imports RedCorona.Net
Imports System.IO
Imports System.Net
Imports RechargeMySQL.MainModule
Imports MySql.Data.MySqlClient

#End Region

Partial Public Class MyHandler
    Inherits SubstitutingFileReader

#Region "API"

    ''' <summary>
    ''' Settles a rechargetable row still in status 'Timeout', found by autono. On "success" it
    ''' marks the row Success and stores the ids. On "failed" it marks the row Failed, adds the
    ''' amount back to the row's channel balance and calls CreditDebitWithBalance with
    ''' "Dr"/"Refund". Both branches add a notify row, and every found row also gets a received row.
    ''' The result is a text status, and it stays empty when status is neither exact lowercase word.
    ''' </summary>
    Function Brasatix_Recharge(ByVal status As String, ByVal autono As Integer, ByVal ClientTransID As String, ByVal OptTxid As String, ByVal Sender As String)

        Dim Amount As Integer
        Dim Rechargeno, Service, user As String

        user = ""
        Rechargeno = ""
        Service = ""

        Dim inid As Integer
        Dim msg As String = ""
        Dim ret As String = ""

        ' Empty ids become "N.A" so the message text always shows a value. "N.A" also acts as the
        ' marker that decides below whether ClientTransID is written at all.
        If ClientTransID = "" Then
            ClientTransID = "N.A"
        End If
        If OptTxid = "" Then
            OptTxid = "N.A"
        End If

        Using conns As New MySqlConnection(ConStr1)

            ' Because of the status='Timeout' filter, a given autono is settled only once. After
            ' Success or Failed has been written, a repeat call finds no row and returns the "No
            ' Recharege Found" text without touching balances.
            Dim cmd As New MySqlCommand("select Username,Amount,RechargeMobileno,Service,Channel from rechargetable where autono=" & autono & " and status='Timeout'", conns)
            cmd.CommandTimeout = 14400
            conns.Open()
            Using reader = cmd.ExecuteReader

                If reader.Read Then
                    user = reader("Username")
                    Amount = reader("Amount")
                    Rechargeno = reader("RechargeMobileno")
                    Service = reader("Service")
                    Dim channel As String = reader("Channel")


                    ' The comparison is case-sensitive, so "Success" or "FAILED" match neither
                    ' branch and the row keeps its Timeout status.
                    If status = "success" Then


                        ' Each write opens its own connection because conns still has the reader
                        ' open, and a MySqlConnection cannot run another command while a data
                        ' reader is open on it.
                        Using coninss As New MySqlConnection(ConStr1)

                            coninss.Open()
                            Dim sql As String = ""
                            ' With no client id, the ClientTransID column is left as it was
                            ' instead of being overwritten with "N.A". For example, ClientTransID
                            ' "" becomes "N.A", and only TransId is set.
                            If ClientTransID = "N.A" Then
                                sql = "update rechargetable set status='Success',TransId=@TransId where autono=" & autono & ""
                            Else
                                sql = "update rechargetable set status='Success',ClientTransID=@ClientTransID,TransId=@TransId where autono=" & autono & ""
                            End If

                            Using cmdinss As New MySqlCommand(sql, coninss)
                                If ClientTransID <> "N.A" Then
                                    cmdinss.Parameters.AddWithValue("@ClientTransID", ClientTransID)
                                End If
                                cmdinss.Parameters.AddWithValue("@TransId", OptTxid)
                                cmdinss.ExecuteNonQuery()
                            End Using
                            ' A failing notify insert is logged and swallowed, so the status
                            ' update that already ran stays in place and the method still returns
                            ' its success text.
                            Try

                                Using cmdinss1 As New MySqlCommand("insert into notify values (" & autono & ", false, '' )", coninss)
                                    cmdinss1.ExecuteNonQuery()
                                End Using
                            Catch ex As Exception
                                ' Insert(0, ...) puts each entry at the front of the log. The
                                ' separator line is inserted second, so it ends up above the
                                ' message it belongs to.
                                ErrorLogTab = ErrorLogTab.Insert(0, System.DateTime.Now & " Error Duplicate Entry in Brasatix_Recharge :" & ex.Message & ex.StackTrace & vbNewLine)
                                ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                            End Try

                            ret = "Recharge updated to Success through Recharge Api."
                        End Using

                    ElseIf status = "failed" Then

                        Using coninss As New MySqlConnection(ConStr1)

                            coninss.Open()

                            Using cmdinss As New MySqlCommand("update rechargetable set status='Failed' where autono=" & autono & "", coninss)
                                cmdinss.ExecuteNonQuery()
                            End Using

                            ' The refund goes to the ChannelBalance row named by the Channel
                            ' column read from the recharge row. The integer amount is joined into
                            ' the SQL text, while the channel id is passed as a parameter.
                            Using cmdinss As New MySqlCommand("update ChannelBalance set Balance = Balance + " & Amount & " where ChannelId = @ChannelId", coninss)
                                cmdinss.Parameters.AddWithValue("@ChannelId", channel)
                                cmdinss.ExecuteNonQuery()
                            End Using

                            ' The description passed along is "number*service*amount", for example
                            ' "9876543210*airtel*50" for a 50 airtel recharge.
                            ObjFunction.CreditDebitWithBalance("Dr", user, "Refund", "", Amount, Rechargeno & "*" & Service & "*" & Amount, autono)

                            Try

                                Using cmdinss1 As New MySqlCommand("insert into notify values (" & autono & ", false, '' )", coninss)
                                    cmdinss1.ExecuteNonQuery()
                                End Using
                            Catch ex As Exception
                                ErrorLogTab = ErrorLogTab.Insert(0, System.DateTime.Now & " Error Duplicate Entry in Brasatix_Recharge :" & ex.Message & ex.StackTrace & vbNewLine)
                                ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                            End Try

                            ret = "Recharge updated to Failed through Recharge Api."
                        End Using

                    End If


                    ' Example: autono 12, OptTxid "OP1", ClientTransID "N.A", number 9876543210,
                    ' amount 50, service airtel gives "Txid : 12, OptTxid : OP1 and
                    ' ClientTransID='N.A' and Status : Success*9876543210*50*airtel".
                    If status = "success" Then
                        msg = "Txid : " & autono & ", OptTxid : " & OptTxid & " and ClientTransID='" & ClientTransID & "' and Status : Success" & "*" & Rechargeno & "*" & Amount & "*" & Service & ""
                    ElseIf status = "failed" Then
                        msg = "Txid : " & autono & ", OptTxid : " & OptTxid & " and ClientTransID='" & ClientTransID & "' and Status : Failed" & "*" & Rechargeno & "*" & Amount & "*" & Service & ""
                    End If

                    Using conninss As New MySqlConnection(ConStr1)
                        conninss.Open()
                        ' The id comes from FindNextNo, not from the database. The time is written
                        ' into the SQL as "yyyy-MM-dd HH:mm:ss" text. The final column is True
                        ' here, while ApiInboxResponse writes False.
                        inid = FindNextNo("received")
                        Using cmdinss As New MySqlCommand("insert into received values(" & inid & ",@Sender,@Msg,'" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss") & "',@Channel,True)", conninss)
                            cmdinss.Parameters.AddWithValue("@Sender", Sender)
                            ' Single quotes are stripped before Rep is applied. When status
                            ' matched neither word, msg is still "" and an empty message is
                            ' stored.
                            cmdinss.Parameters.AddWithValue("@Msg", Rep(msg.Replace("'", "")))
                            cmdinss.Parameters.AddWithValue("@Channel", channel)
                            cmdinss.ExecuteNonQuery()
                        End Using
                    End Using

                Else
                    ret = "No Recharege Found Or Recharge Already Updated..."
                End If

            End Using

        End Using

        Return ret

    End Function

    ''For DMTF Response Update
    Sub DMTF_Recharge(ByVal autono As Integer, ByVal ChnlId As String, ByVal status As String, ByVal txid As String)


        ' Applies a response to the row with this autono whatever its current status. An empty
        ' status moves the row to Timeout on channel "Channel"+ChnlId and calls
        ' CreditDebitWithBalance with "Cr". Any other status is written as given with txid, then a
        ' notify row is added; only "Failed" also triggers the "Dr"/"Refund" call.
        Dim Amount As Integer
        Dim Rechargeno, Service, user As String

        user = ""
        Rechargeno = ""
        Service = ""

        Using conns As New MySqlConnection(ConStr1)

            Dim cmd As New MySqlCommand("select Username,Amount,RechargeMobileno,Service,Channel,status from rechargetable where autono=" & autono & "", conns)
            cmd.CommandTimeout = 14400
            conns.Open()

            Using reader = cmd.ExecuteReader
                If reader.Read Then
                    user = reader("Username")
                    Amount = reader("Amount")
                    Rechargeno = reader("RechargeMobileno")
                    Service = reader("Service")
                    ' The stored status is lowercased, so 'Failed', 'failed' or 'FAILED' all
                    ' count. The incoming status, by contrast, must be exactly "Failed".
                    Dim curStatus As String = LCase(reader("status").ToString)
                    ' An empty status is the timeout case. For example, ChnlId "3" stores Channel
                    ' "Channel3" and leaves TransId untouched.
                    If status = "" Then
                        'For Timeout 
                        Using coninss As New MySqlConnection(ConStr1)
                            coninss.Open()
                            Dim sql As String = ""

                            sql = "update rechargetable set status='Timeout' ,Channel=@Channel where autono=" & autono & ""

                            Using cmdinss As New MySqlCommand(sql, coninss)
                                cmdinss.Parameters.AddWithValue("@Channel", "Channel" & ChnlId)
                                cmdinss.ExecuteNonQuery()
                            End Using
                            ObjFunction.CreditDebitWithBalance("Cr", user, "Recharge", "", Amount, Rechargeno & "*" & Service & "*" & Amount, autono)
                        End Using
                    ElseIf Not (status = "Failed" AndAlso (curStatus = "failed" OrElse curStatus = "success")) Then

                        'For Failed
                        If status = "Failed" Then
                            ObjFunction.CreditDebitWithBalance("Dr", user, "Refund", "", Amount, Rechargeno & "*" & Service & "*" & Amount, autono)
                        End If

                        ' These writes use ConStr, while the read and the timeout branch use
                        ' ConStr1.
                        Using connss As New MySqlConnection(ConStr)

                            Using cmd1 As New MySqlCommand("Update rechargetable set status=@status,TransId=@TransId where autono=" & autono & "", connss)
                                cmd1.Parameters.AddWithValue("@status", status)
                                cmd1.Parameters.AddWithValue("@TransId", txid)
                                connss.Open()
                                cmd1.ExecuteNonQuery()
                            End Using
                        End Using

                        ' This notify insert has no Try, so an exception from it leaves the method
                        ' after the status update and any refund have already been done.
                        Using coninss2 As New MySqlConnection(ConStr)
                            Using cmdinss As New MySqlCommand("insert into notify values (" & autono & ", false, '' )", coninss2)
                                coninss2.Open()
                                cmdinss.ExecuteNonQuery()
                            End Using
                        End Using

                    End If
                End If
            End Using
        End Using
    End Sub

    Sub DMTF_SF(ByVal Status As String, ByVal autono As Integer, ByVal txid As String)

    End Sub

    ''' <summary>
    ''' Scans generalresponse in keyword order and stores InboxMsg as a received row for the first
    ''' keyword the message contains, using that row's ApiFrom and channel with the flag set to
    ''' False. At most one row is stored per call, and the method returns "Response Accepted." or
    ''' "No KeyWord Matched.".
    ''' </summary>
    Function ApiInboxResponse(ByVal InboxMsg As String)
        Dim msg As String = ""
        Dim IsTrue As Boolean = False
        Dim maxValueID As Integer
        Using con1 As New MySqlConnection(ConStr1)
            Dim query As New MySqlCommand("select * from generalresponse order by keyword", con1)
            query.CommandTimeout = 14400

            con1.Open()
            Using rdr1 As MySqlDataReader = query.ExecuteReader
                While rdr1.Read()

                    ' These are shared fields, not locals. After the loop they hold the matched
                    ' row's values, or the last row's values when nothing matched, and other code
                    ' reading them sees that state.
                    GetGenKeyword = rdr1("keyword").ToString()
                    GetGenChnnl = rdr1("channelno").ToString()
                    GetGenFrom = rdr1("ApiFrom").ToString()

                    ' A case-sensitive substring test. With keywords sorted, the first one in sort
                    ' order wins: for keywords "AB" and "ABC" and the message "ABC ok", "AB"
                    ' matches first.
                    If InboxMsg.Contains(GetGenKeyword) Then


                        maxValueID = FindNextNo("received")

                        Using conninss As New MySqlConnection(ConStr1)

                            Using cmdinss As New MySqlCommand("insert into received values(" & maxValueID & ",@ApiFrom,@Msg,'" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss") & "',@Channel,False)", conninss)
                                cmdinss.Parameters.AddWithValue("@ApiFrom", GetGenFrom)
                                ' Quotes are removed and "&" becomes ";" before Rep is applied, so
                                ' the stored message differs from InboxMsg.
                                cmdinss.Parameters.AddWithValue("@Msg", Rep(InboxMsg.Replace("'", "").Replace("&", ";")))
                                cmdinss.Parameters.AddWithValue("@Channel", GetGenChnnl)
                                conninss.Open()
                                cmdinss.ExecuteNonQuery()


                            End Using

                        End Using

                        IsTrue = True
                        Exit While
                    End If
                End While
            End Using
        End Using

        If IsTrue = True Then
            msg = "Response Accepted."
        Else
            msg = "No KeyWord Matched."
        End If

        Return msg
    End Function

    'Check Services and Users for Down
    Private Function Check_Service_Down(ByVal mno As String, ByVal Services As String, ByVal stype As String)
        '' This Function Checks for the desired down in the Global Dictionary

        Dim g As Integer = 0
        ' Returns 1 when Service_Down_Dictionary has an entry with Activee "True" under the key
        ' "name+service+type", all lowercased (for example "u1+airtel+prepaid"). It checks that
        ' key for the user, then the parent, grandparent and great-grandparent, and returns 0
        ' otherwise. An unknown mobile returns 0; an exception is logged and the value reached so
        ' far is returned.
        Try
            If UserDetailDictionary.ContainsKey(mno) Then

                Dim dts As DictService_Down
                Dim DownChk As String = ""
                Dim ParUser As String = ""
                Dim GParUser As String = ""

                Dim dt As DictUserDetail = DirectCast(UserDetailDictionary(mno), DictUserDetail)

                ' IsParent is never changed, so all three ancestor checks always run, even after
                ' an earlier level already set g to 1.
                Dim IsParent As Boolean = False

                ' The user is found by mobile number in UserDetailDictionary, but ancestors are
                ' looked up by user name in ModifyUserDictionary.
                ParUser = dt.Parentt

                ' Check By Group
                If Service_Down_Dictionary.ContainsKey(LCase(dt.UserNamee.ToString) & "+" & LCase(Services) & "+" & LCase(stype)) Then


                    dts = DirectCast(Service_Down_Dictionary(LCase(dt.UserNamee.ToString) & "+" & LCase(Services) & "+" & LCase(stype)), DictService_Down)
                    DownChk = dts.Activee.ToString

                    If DownChk = "True" Then
                        g = 1
                    End If
                End If

                ''Check By Parent


                If IsParent = False Then
                    If ModifyUserDictionary.ContainsKey(ParUser) Then

                        Dim objParUser = ModifyUserDictionary(ParUser)
                        ' GParUser is set only when the parent exists. Otherwise it stays "" and
                        ' the next two levels look up "" instead.
                        GParUser = objParUser.Parentt

                        If Service_Down_Dictionary.ContainsKey(LCase(ParUser) & "+" & LCase(Services) & "+" & LCase(stype)) Then

                            dts = DirectCast(Service_Down_Dictionary(LCase(ParUser) & "+" & LCase(Services) & "+" & LCase(stype)), DictService_Down)
                            DownChk = dts.Activee.ToString

                            If DownChk = "True" Then
                                g = 1
                            End If
                        End If
                    End If
                End If

                ' Check By GParent
                If IsParent = False Then

                    ' Each level reads the next ancestor and moves GParUser one step further up,
                    ' so the chain runs user, parent, grandparent, great-grandparent. Each level's
                    ' down key is built from the ancestor found at that level.
                    If ModifyUserDictionary.ContainsKey(GParUser) Then
                        Dim objParent = ModifyUserDictionary(GParUser)
                        ParUser = objParent.UserNamee
                        GParUser = objParent.Parentt


                        '' Check By Parent
                        If Service_Down_Dictionary.ContainsKey(LCase(ParUser) & "+" & LCase(Services) & "+" & LCase(stype)) Then

                            dts = DirectCast(Service_Down_Dictionary(LCase(ParUser) & "+" & LCase(Services) & "+" & LCase(stype)), DictService_Down)
                            DownChk = dts.Activee.ToString

                            If DownChk = "True" Then
                                g = 1
                            End If
                        End If
                    End If
                End If

                '' Check by GrandParent
                If IsParent = False Then

                    If ModifyUserDictionary.ContainsKey(GParUser) Then
                        Dim obj1Parent = ModifyUserDictionary(GParUser)
                        GParUser = obj1Parent.Parentt

                        '' Check By Parent
                        If Service_Down_Dictionary.ContainsKey(LCase(obj1Parent.UserNamee) & "+" & LCase(Services) & "+" & LCase(stype)) Then

                            dts = DirectCast(Service_Down_Dictionary(LCase(obj1Parent.UserNamee) & "+" & LCase(Services) & "+" & LCase(stype)), DictService_Down)
                            DownChk = dts.Activee.ToString

                            If DownChk = "True" Then
                                g = 1
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, System.DateTime.Now & " Error in Check_Service_Down :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try

        ' The Integer is returned through an untyped Function, so callers receive it as Object.
        Return g

    End Function

    ''' <summary>
    ''' POSTs msg as a UTF-8 form body to url and returns the response text. Any failure while
    ''' sending or reading is logged and returns "".
    ''' </summary>
    Public Function SendSMS(ByVal url As String, ByVal msg As String)

        Dim ret As String = ""

        Try
            Dim request As WebRequest = WebRequest.Create(url)

            request.Method = "POST"
            Dim requeststr As String = msg
            Dim requestbytes() As Byte = System.Text.Encoding.UTF8.GetBytes(requeststr)

            request.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength is the byte count, not the character count, which differs for
            ' non-ASCII text: "é" is one character but two bytes.
            request.ContentLength = requestbytes.Length
            Dim requeststream As Stream = request.GetRequestStream()
            requeststream.Write(requestbytes, 0, requestbytes.Length)
            requeststream.Close()
            Using response As WebResponse = request.GetResponse
                Dim responseStream As Stream = response.GetResponseStream()
                Dim responseStreamStreamReader As StreamReader = New StreamReader(responseStream)
                ret = responseStreamStreamReader.ReadToEnd()
                responseStreamStreamReader.Close()
                responseStream.Close()
                response.Close()
            End Using

        Catch ex As Exception
            ' Unlike the other log entries, this one has no timestamp, stack trace or separator
            ' line.
            ErrorLogTab = ErrorLogTab.Insert(0, "Error in Sending SenSms " & ex.Message)
        End Try
        Return ret
    End Function

#End Region

End Class
