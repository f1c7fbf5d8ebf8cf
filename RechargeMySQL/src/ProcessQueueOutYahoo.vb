' Moves inbound Yahoo messages for one channel from its request queue into the MySQL received
' table. ProcessQueueOut loops while YahooConnect for the constructor's channel index is true,
' sets the channel's out-queue thread flag once sign-in reports "LoggIn", and drains the queue
' head-first. Each entry is split into sender and text, and the text is cut out of a font wrapper
' when one is present. The result is logged to the channel's txtlog and inserted as a received
' row. Entries are removed after each attempt, whether or not the insert succeeded.
Imports System.Threading
Imports MySql.Data.MySqlClient

Public Class ProcessQueueOutYahoo
    Dim i As Integer
    Public Sub New(ByVal Index As Integer)
        Me.i = Index
    End Sub
    Sub ProcessQueueOut()
        While YahooConnect(i)
            ' Tracks the entry being handled so the outer Catch can remove it. Without that
            ' removal, a parse failure on a short entry would leave the entry at the head, and it
            ' would fail on every pass.
            Dim HeadEntry As String = Nothing
            Try
                If YahooSignIn(i) = "LoggIn" Then
                    YahooOutQueueThreadManage(i) = "True"
                End If
                If ArrayListRequestQueueOut(i).Count <> 0 Then
                    While ArrayListRequestQueueOut(i).Count <> 0
                        Dim InvokReqQue As String
                        Dim YahooID As String
                        Dim yahooMsg As String
                        Dim NumMsisdn As String
                        InvokReqQue = ""
                        InvokReqQue = ArrayListRequestQueueOut(i)(0)
                        HeadEntry = InvokReqQue
                        ' Field 0 is the sender id and field 2 is the message body, which may
                        ' carry HTML formatting.
                        Dim Req() As String = InvokReqQue.Split("|")
                        NumMsisdn = Req(0)
                        YahooID = Req(2)

                        ' Keeps only the text between the end of the opening font tag and the next
                        ' "</font>"; any text before the tag is dropped. For "<font face='x'>hi
                        ' <b>there</b></font>", nSecondHalf points just past the first ">" and
                        ' nSecondHalfEnd points at "</font>". The slice is "hi <b>there</b>",
                        ' which the bold and italic stripping below reduces to "hi there".
                        If YahooID.Contains("<font") Then
                            Dim nIndex As Integer = YahooID.IndexOf("<font")
                            Dim nSecondHalf As Integer = YahooID.IndexOf(">", nIndex)
                            Dim nSecondHalfEnd As Integer = YahooID.IndexOf("</font>", nIndex)

                            ' Steps past the ">". If no ">" follows, IndexOf gives -1 and this
                            ' becomes 0, so the slice starts at the beginning of the string.
                            nSecondHalf += 1

                            ' With no closing tag, everything after the opening tag is taken.
                            If nSecondHalfEnd = -1 Then
                                yahooMsg = YahooID.Substring(nSecondHalf)
                            Else
                                Dim nLen As Integer = nSecondHalfEnd - nSecondHalf

                                yahooMsg = YahooID.Substring(nSecondHalf, nLen)
                            End If

                            yahooMsg = yahooMsg.Replace("<b>", "").Replace("</b>", "").Replace("<i>", "").Replace("</i>", "")
                            Try
                                ' Unlike the Facebook worker, a failed connection here skips the
                                ' insert, but the entry is still removed below, so the message is
                                ' not retried.
                                If YahooConnect(i) Then
                                    txtlog(i) = txtlog(i).Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                                    txtlog(i) = txtlog(i).Insert(0, "Message From: " & NumMsisdn & " " & Date.Now & vbCrLf)
                                    txtlog(i) = txtlog(i).Insert(0, "Message: " & Rep(yahooMsg) & " " & Date.Now & vbCrLf)
                                    txtlog(i) = txtlog(i).Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                                    Dim iNEXTNO As Integer
                                    iNEXTNO = FindNextNo("received")
                                    Dim sqlcmd1 As New MySqlCommand("insert into received values(@No,@Msisdn,@Msg,@Date,@Channel,False)", frmcon)
                                    sqlcmd1.Parameters.AddWithValue("@No", iNEXTNO)
                                    sqlcmd1.Parameters.AddWithValue("@Msisdn", NumMsisdn)
                                    sqlcmd1.Parameters.AddWithValue("@Msg", Rep(yahooMsg.Replace("'", "")))
                                    sqlcmd1.Parameters.AddWithValue("@Date", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                                    sqlcmd1.Parameters.AddWithValue("@Channel", "Channel" & i)
                                    sqlcmd1.ExecuteNonQuery()
                                End If
                            Catch ex As Exception
                                ' Insert errors are only logged; removal still follows.
                                txtlog(i) = txtlog(i).Insert(0, "Error in Receiving Yahoo Message: " & ex.Message & ex.StackTrace & Now & vbCrLf)
                            End Try
                            ArrayListRequestQueueOut(i).Remove(InvokReqQue)
                            Thread.Sleep(1000)
                        Else
                            ' Entries without a font tag are also recorded in the shared YahooLog
                            ' text. They are then stored unchanged apart from apostrophe removal.
                            YahooLog = YahooLog.Insert(0, " ===================================================================" & vbCrLf)
                            YahooLog = YahooLog.Insert(0, " Message from  YahooId: " & NumMsisdn & " Message :" & YahooID & vbCrLf)
                            Try
                                If YahooConnect(i) Then
                                    txtlog(i) = txtlog(i).Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                                    txtlog(i) = txtlog(i).Insert(0, "Message From: " & NumMsisdn & " " & Date.Now & vbCrLf)
                                    txtlog(i) = txtlog(i).Insert(0, "Message: " & Rep(YahooID) & " " & Date.Now & vbCrLf)
                                    txtlog(i) = txtlog(i).Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                                    Dim iNEXTNO As Integer
                                    iNEXTNO = FindNextNo("received")
                                    Dim sqlcmd1 As New MySqlCommand("insert into received values(@No,@Msisdn,@Msg,@Date,@Channel,False)", frmcon)
                                    sqlcmd1.Parameters.AddWithValue("@No", iNEXTNO)
                                    sqlcmd1.Parameters.AddWithValue("@Msisdn", NumMsisdn)
                                    sqlcmd1.Parameters.AddWithValue("@Msg", Rep(YahooID.Replace("'", "")))
                                    sqlcmd1.Parameters.AddWithValue("@Date", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                                    sqlcmd1.Parameters.AddWithValue("@Channel", "Channel" & i)
                                    sqlcmd1.ExecuteNonQuery()
                                End If
                            Catch ex As Exception
                                txtlog(i) = txtlog(i).Insert(0, "Error in Receiving Yahoo Message: " & ex.Message & ex.StackTrace & Now & vbCrLf)
                            End Try
                            ArrayListRequestQueueOut(i).Remove(InvokReqQue)
                            Thread.Sleep(1000)
                        End If
                    End While
                Else
                    Thread.Sleep(1000)
                End If
                Thread.Sleep(1000)
            Catch ex As Exception
                ' Anything thrown outside the inner Try blocks, such as a short entry, discards
                ' the entry being handled so the loop does not stall on it. Errors raised before
                ' any entry is read remove nothing.
                If HeadEntry IsNot Nothing Then ArrayListRequestQueueOut(i).Remove(HeadEntry)
                txtlog(i) = txtlog(i).Insert(0, " Error in YahooOut: " & ex.Message & ex.StackTrace & vbCrLf)
            End Try
        End While
    End Sub
End Class
