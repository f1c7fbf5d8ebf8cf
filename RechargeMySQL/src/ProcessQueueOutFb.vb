' Drains one channel's Facebook inbound queue into the MySQL received table. ProcessQueueOut keeps
' looping while FbConnect for the constructor's channel index reports true, and sets the channel's
' out-queue thread flag once sign-in reports "LoggIn". Entries are taken head-first, logged to the
' front of the channel's txtlog text, inserted as a received row and then removed, with one-second
' pauses between entries and between passes.
Imports System.Threading
Imports MySql.Data.MySqlClient

Public Class ProcessQueueOutFb
    Dim i As Integer
    Public Sub New(ByVal Index As Integer)
        Me.i = Index
    End Sub
    Sub ProcessQueueOut()
        While FbConnect(i)
            ' Holds the entry being handled so the outer Catch can discard it. It is reset to
            ' Nothing between entries, so an error raised outside processing removes nothing.
            Dim Head As String = Nothing
            Try
                If FbSignIn(i) = "LoggIn" Then
                    FbOutQueueThreadManage(i) = "True"
                End If
                If ArrayListRequestQueueOutFb(i).Count <> 0 Then
                    While ArrayListRequestQueueOutFb(i).Count <> 0
                        Dim InvokReqQue As String
                        Dim NumMsisdn As String
                        InvokReqQue = ""
                        InvokReqQue = ArrayListRequestQueueOutFb(i)(0)
                        Head = InvokReqQue
                        ' Entries are pipe-separated: field 0 is the message text and field 2
                        ' holds the sender before an "@". For "hi|x|12345@host" this gives
                        ' NumMsisdn "12345" and Fb "hi". A missing "@" or fewer than three fields
                        ' throws here, and the outer Catch then drops the entry.
                        Dim Req() As String = InvokReqQue.Split("|")
                        NumMsisdn = Req(2).Substring(0, Req(2).IndexOf("@"))
                        Dim Fb As String = Req(0)

                        Try
                            If FbConnect(i) Then
                                txtlog(i) = txtlog(i).Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                                txtlog(i) = txtlog(i).Insert(0, "Message From: " & NumMsisdn & " " & Date.Now & vbCrLf)
                                txtlog(i) = txtlog(i).Insert(0, "Message: " & Rep(Fb) & " " & Date.Now & vbCrLf)
                                txtlog(i) = txtlog(i).Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                                Dim NextNo As Integer
                                NextNo = FindNextNo("received")
                                Dim sqlcmd1 As New MySqlCommand("insert into received values(@No,@Msisdn,@Msg,@Date,@Channel,False)", frmcon)
                                sqlcmd1.Parameters.AddWithValue("@No", NextNo)
                                sqlcmd1.Parameters.AddWithValue("@Msisdn", NumMsisdn)
                                sqlcmd1.Parameters.AddWithValue("@Msg", Rep(Fb.Replace("'", "")))
                                sqlcmd1.Parameters.AddWithValue("@Date", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                                sqlcmd1.Parameters.AddWithValue("@Channel", "Channel" & i)
                                sqlcmd1.ExecuteNonQuery()
                            Else
                                ' Leaves the inner loop without removing the entry, so it stays at
                                ' the head and is tried again on a later pass once FbConnect
                                ' succeeds.
                                Exit While
                            End If
                        Catch ex As Exception
                            ' An insert or logging failure is only logged; the entry is still
                            ' removed below, so it is not retried.
                            txtlog(i) = txtlog(i).Insert(0, "Error in Receiving Fb Message: " & ex.Message & ex.StackTrace & Now & vbCrLf)
                        End Try
                        ArrayListRequestQueueOutFb(i).Remove(InvokReqQue)
                        Head = Nothing
                        Thread.Sleep(1000)
                    End While
                Else
                    Thread.Sleep(1000)
                End If
                Thread.Sleep(1000)
            Catch ex As Exception
                ' An error while reading a queued message outside the insert block discards that message.
                If Head IsNot Nothing Then
                    ArrayListRequestQueueOutFb(i).Remove(Head)
                End If
                txtlog(i) = txtlog(i).Insert(0, " Error in FbOut: " & ex.Message & ex.StackTrace & vbCrLf)
            End Try
        End While
    End Sub
End Class
