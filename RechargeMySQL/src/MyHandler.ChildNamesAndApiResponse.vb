Imports MySql.Data.MySqlClient
Imports System.Security

Imports RedCorona.Net
Imports System.Threading
Imports System.Web.HttpUtility
Imports System.Data.OleDb
Imports System.Data.SqlClient


Partial Public Class MyHandler
    Inherits SubstitutingFileReader

    ''' <summary>
    ''' Turns a short SMS command into the gateway's "+"-separated form with the sender's stored PIN
    ''' added at the end. A mobile number not in UserDetailDictionary gets an empty string, and so
    ''' does any message that neither branch below matches.
    ''' </summary>
    Public Function RK_SmsFormat(ByVal Msg As String, ByVal mob As String)

        Dim channelkey As String
        Dim pin As String
        Dim newmsg As String = ""
        Dim tmession() As String
        Dim ObjUserInfoKey As Object


        If UserDetailDictionary.ContainsKey(mob) Then
            ObjUserInfoKey = UserDetailDictionary(mob)
            pin = ObjUserInfoKey.pinn
        Else
            newmsg = ""
            Return newmsg
        End If


        If Msg.Contains("+") Then       ' If Msg Contains pin in pin+bal
            channelkey = Msg.Substring(0, Msg.IndexOf("+"))
        End If

        ' The match ignores case, so "BAL" also becomes "bal+<pin>".
        If LCase(Msg) = "bal" Then
            tmession = Msg.Split("+")
            If tmession.Length > 1 Then
                newmsg = Msg.Replace(tmession(0), "bal")
            Else
                newmsg = Msg.Replace(Msg, "bal+" + pin)
            End If
        ElseIf LCase(Msg).Contains("cr") Then
            If Msg.Length > 2 Then
                ' Start 1 with Count -1 replaces every "cr", and CompareMethod.Text ignores case.
                ' For example, "CR55" becomes "status+55" and then "status+55+<pin>".
                newmsg = Replace(Msg, "cr", "status+", 1, -1, CompareMethod.Text)
                newmsg = newmsg + "+" + pin
            Else
                ' A bare two-character "cr" asks for the latest recharges: "cr" becomes
                ' "last+<pin>".
                newmsg = Msg.Replace(Msg, "last+" + pin)
            End If
        End If

        Return newmsg
    End Function

    ''' <summary>
    ''' Lists the caller's direct children one level down the chain Admin, Distributor, Dealer,
    ''' User. The result is "name(mobile)||" for each row. An unknown mobile number, a User account
    ''' or any error gives an empty string.
    ''' </summary>
    Public Function GetChildNames(ByVal MobileNo As Int64, ByVal PIN As String)

        Dim RCM As String = ""
        Dim Q As String = ""
        Dim STypeName As String
        Dim SUserName As String
        Dim ObjUserInfoKey As Object
        Try
            ObjUserInfoKey = New Object()

            If UserDetailDictionary.ContainsKey(MobileNo.ToString) Then

                ObjUserInfoKey = UserDetailDictionary(MobileNo.ToString())

                STypeName = ObjUserInfoKey.TypeNamee
                SUserName = ObjUserInfoKey.UserNamee

                ' The Parent column is matched against the user name with each "%20" turned back
                ' into a space.
                SUserName = SUserName.ToString().Replace("%20", " ")
                RCM = ""

                If STypeName = "Admin" Then

                    Q = "select UName,MobileNo from UserInfo where TypeName='Distributor' and Parent=@Parent"

                ElseIf STypeName = "Distributor" Then

                    Q = "select UName,MobileNo from UserInfo where TypeName='Dealer' and Parent=@Parent"

                ElseIf STypeName = "Dealer" Then

                    Q = "select UName,MobileNo from UserInfo where TypeName='User' and Parent=@Parent"

                End If

                ' A type name other than the three above and "User" leaves Q empty. The command
                ' then throws, the catch below logs it, and the result is empty.
                If STypeName <> "User" Then

                    Using Con As New MySqlConnection(ConStr1)
                        Using cmd As New MySqlCommand(Q, Con)
                            cmd.Parameters.AddWithValue("@Parent", SUserName)
                            cmd.CommandTimeout = 14400
                            Con.Open()
                            Using dr As MySqlDataReader = cmd.ExecuteReader()
                                While dr.Read
                                    ' The trailing separator is kept. Two children give
                                    ' "A(111)||B(222)||", and no children give "".
                                    RCM += dr("UName") & "(" & dr("MobileNo") & ")" & "||"
                                End While
                            End Using
                        End Using
                    End Using

                End If

            End If

        Catch ex As Exception
            ' Entries are inserted at position 0, so the newest error is first. RCM keeps any rows
            ' added before the failure.
            ErrorLogTab = ErrorLogTab.Insert(0, " Error in GetChildName. " + ex.Message + ex.StackTrace + ControlChars.NewLine)
        End Try

        Return RCM

    End Function

    ''' <summary>
    ''' Writes each character's Asc code as uppercase hex padded to at least two digits. For
    ''' example, "A" and a newline (codes 65 and 10) give "410A". An empty string gives "".
    ''' </summary>
    Public Function StrToHex(ByVal Data As String) As String
        Dim HexChar As String
        Dim HexStr As String = ""
        While Data.Length > 0
            HexChar = Hex(Asc(Data.Substring(0, 1).ToString())).PadLeft(2, "0"c)
            Data = Data.Substring(1, Data.Length - 1)
            HexStr += HexChar
        End While
        Return HexStr
    End Function

    ''' <summary>
    ''' Applies an operator callback to a recharge that is still in 'Timeout'. It first finds the
    ''' generalresponse keyword contained in url, which gives the channel and sender. Success stores
    ''' the operator's transaction id. Failure marks the recharge Failed, refunds the user and, when
    ''' a keyword matched, puts the amount back on the channel. Both paths queue a notify row. When
    ''' a keyword matched, a summary row is also written to received.
    ''' </summary>
    Public Function ApiRechargeResponse(ByVal status As String, ByVal ClientTransID As String, ByVal autono As Integer, ByVal OptTxid As String, ByVal url As String, ByVal link As String)

        Dim amount As Integer
        Dim MobileNo As String = ""
        Dim Service As String = ""
        Dim RespMsg As String = ""
        Dim AppNumber As String = ""
        Dim GateResp As String = ""


        Dim ExecuteLoop As Boolean = False
        Dim count As Integer

        ExecuteLoop = False

        Using Con As New MySqlConnection(ConStr1)

            ' Rows are read in keyword order, and the first keyword found inside url wins. The
            ' class fields are set on every row read, so with no match they keep the last row's
            ' values. Only ExecuteLoop, which gates their use below, shows whether a keyword
            ' matched.
            Using CmdGetGenKeyword As New MySqlCommand("select * from generalresponse order by keyword", Con)
                Con.Open()

                Using DrGetGenKeyword As MySqlDataReader = CmdGetGenKeyword.ExecuteReader()

                    While DrGetGenKeyword.Read

                        GetGenKeyword = DrGetGenKeyword("keyword").ToString()
                        GetGenChnnl = DrGetGenKeyword("channelno").ToString()
                        GetGenFrom = DrGetGenKeyword("ApiFrom").ToString()

                        If url.Contains(GetGenKeyword) Then
                            ExecuteLoop = True
                            Exit While
                        End If
                    End While

                End Using
            End Using
        End Using

        Using Con As New MySqlConnection(ConStr1)
            ' The status filter means a repeated callback, after the row has left 'Timeout', finds
            ' nothing and gets the message at the end.
            Using UserCmd As New MySqlCommand("select autono,Username,Amount,RechargeMobileno,Service from rechargetable where autono=" & autono & " and status='Timeout'", Con)
                UserCmd.CommandTimeout = 14400
                Con.Open()

                Using UserDr As MySqlDataReader = UserCmd.ExecuteReader()
                    If UserDr.Read Then
                        Dim qu As String
                        AppNumber = UserDr("Username")
                        amount = UserDr("Amount")
                        MobileNo = UserDr("RechargeMobileno")
                        Service = UserDr("Service")
                        ' Only a lowercase "s" matches the short form, while "success" is compared
                        ' case-insensitively. A status that matches neither branch changes nothing
                        ' here.
                        If status = "s" Or LCase(status) = "success" Then

                            Using mcon As New MySqlConnection(ConStr1)
                                mcon.Open()
                                qu = ""

                                ' With "N.A" the stored ClientTransID is left as it is. Only the
                                ' status and TransId change.
                                If ClientTransID = "N.A" Then
                                    qu = "update rechargetable set status='Success',TransId=@TransId where autono=" & autono & ""
                                Else
                                    qu = "update rechargetable set status='Success',ClientTransID=@ClientTransID,TransId=@TransId where autono=" & autono & ""
                                End If
                                Using cmdd As New MySqlCommand(qu, mcon)
                                    cmdd.Parameters.AddWithValue("@ClientTransID", ClientTransID)
                                    cmdd.Parameters.AddWithValue("@TransId", OptTxid)

                                    cmdd.ExecuteNonQuery()
                                End Using

                                Try
                                    ' A failed notify insert, such as a second row for the same
                                    ' autono, is only logged. The success update above still
                                    ' stands.
                                    Using cmdnotify As New MySqlCommand("insert into notify values (" & autono & ", false, '' )", mcon)
                                        cmdnotify.ExecuteNonQuery()
                                    End Using
                                Catch ex As Exception
                                    ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Error Duplicate Entry in " & link.Replace("/", "").ToString() & " :" & ex.Message & ex.StackTrace & ControlChars.NewLine)
                                    ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                                End Try

                                RespMsg = "Recharge updated to Success through Recharge Api."
                            End Using

                        ElseIf status = "f" Or LCase(status) = "failure" Or LCase(status) = "fail" Or LCase(status) = "failed" Then
                            Using mcon As New MySqlConnection(ConStr1)
                                mcon.Open()

                                Dim FailRows As Integer = 0
                                ' The status condition is repeated here, so FailRows is 0 if the
                                ' row has already moved on. Both refunds below run only when this
                                ' update changed the row.
                                Using cmdd As New MySqlCommand("update rechargetable set status='Failed' where autono=" & autono & " and status='Timeout'", mcon)
                                    FailRows = cmdd.ExecuteNonQuery()
                                End Using

                                If FailRows > 0 AndAlso ExecuteLoop Then
                                    ' Puts the recharge amount back on the channel of the matched
                                    ' keyword. For example, with amount 50 this runs Balance =
                                    ' Balance + 50.
                                    Using getcmd As New MySqlCommand("update ChannelBalance set Balance = Balance + " & amount & " where ChannelId = @ChannelId", mcon)
                                        getcmd.Parameters.AddWithValue("@ChannelId", GetGenChnnl)
                                        getcmd.ExecuteNonQuery()
                                    End Using
                                End If
                                If FailRows > 0 Then
                                    ' The remark is passed as "mobile*service*amount", for example
                                    ' "111*ra*50".
                                    ObjFunction.CreditDebitWithBalance("Dr", AppNumber, "Refund", "", amount, MobileNo + "*" + Service + "*" + amount.ToString, autono)
                                End If

                                Try
                                    Using cmdnotify As New MySqlCommand("insert into notify values (" & autono & ", false, '' )", mcon)
                                        cmdnotify.ExecuteNonQuery()
                                    End Using
                                Catch ex As Exception
                                    ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Error Duplicate Entry in " & link.Replace("/", "").ToString() & " :" & ex.Message & ex.StackTrace & ControlChars.NewLine)
                                    ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                                End Try

                                RespMsg = "Recharge updated to Failed through Recharge Api."

                            End Using

                        End If


                        If ExecuteLoop = True Then

                            count = FindNextNo("received")

                            If status = "s" Or LCase(status) = "success" Then

                                ' Example: autono 7, OptTxid "OP9", ClientTransID "C1", mobile
                                ' 111, amount 50 and service "ra" give "Txid : 7, OptTxid : OP9
                                ' and ClientTransID='C1' and Status : Success*111*50*ra".
                                GateResp = "Txid : " + autono.ToString() + ", OptTxid : " + OptTxid + " and ClientTransID='" + ClientTransID + "' and Status : Success" + "*" + MobileNo + "*" + amount.ToString + "*" + Service + ""

                            ElseIf status = "f" Or LCase(status) = "failure" Or LCase(status) = "fail" Or LCase(status) = "failed" Then

                                GateResp = "Txid : " + autono.ToString() + ", OptTxid : " + OptTxid + " and ClientTransID='" + ClientTransID + "' and Status : Failed" + "*" + MobileNo + "*" + amount.ToString + "*" + Service + ""

                            End If

                            Using conn As New MySqlConnection(ConStr1)
                                conn.Open()

                                ' Single quotes are removed from GateResp before Rep, so the
                                ' quoted literal stays closed. The time is written as yyyy-MM-dd
                                ' HH:mm:ss, and the sender and channel come from the matched
                                ' keyword.
                                Using command As MySqlCommand = New MySqlCommand("insert into received values(" & count & ",'" & GetGenFrom & "','" & Rep(GateResp.Replace("'", "")) & "','" & Convert.ToDateTime(DateAndTime.Now()).ToString("yyyy-MM-dd HH:mm:ss") & "','" & GetGenChnnl & "',True)", conn)
                                    command.ExecuteNonQuery()
                                End Using

                            End Using

                        End If
                    Else
                        ' Reached when no row with this autono is in 'Timeout'. Nothing is updated
                        ' or logged.
                        RespMsg = "No Recharege Found Or Recharge Already Updated..."
                    End If

                End Using

            End Using

        End Using

        Return RespMsg

    End Function

End Class
