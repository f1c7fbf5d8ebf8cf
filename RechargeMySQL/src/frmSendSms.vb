''' <summary>
''' Collects a mobile number and message and queues them in SendSmsText and SendSmsMobileNo for each
''' index whose SmsBalBool flag is set, then closes. SmsSend later drives the modem on ComPort(myno)
''' with AT commands: it sets text mode, picks a command sequence by modem name, sends the recipient
''' command, waits for the modem's reply, then writes the body ended by Ctrl+Z. The helper functions
''' share the atccommand field and poll ReadExisting every 100 ms until a stop token appears or the
''' loop runs out. Log entries are inserted at position 0 of txtlog(myno), so the newest text comes
''' first.
''' </summary>
Public Class frmSendSms

    Dim mobileno As String
    Dim msg As String
    Dim smsformat As String
    Dim s1, s2 As String
    Dim sendmessage As String
    Dim mysimcomm As String
    Dim atccommand As String
    Dim readmobile, readmsgs As String
    Dim totmes(200) As String
    Dim messtr(20) As String
    Dim readmessage As String
    Dim string1 As String
    Dim cmd As String
    Dim smss1 As String
    Dim balsmsto As String
    Dim index As String
    Dim i, msgno, IAuto As Integer
    Dim str As String
    Dim strs As String
    Dim stre As String
    
    Private Sub frmSendSms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtmob.Text = ""
        txtMsg.Text = ""
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim s1, s2 As String
        Try
            s1 = ""
            s2 = ""
            i = 0
            mobileno = txtmob.Text
            msg = txtMsg.Text

            ' Nothing is sent here. Each index from 1 to Limit with SmsBalBool set gets the
            ' trimmed text and number, and an empty message queues nothing.
            For i = 1 To Limit
                If SmsBalBool(i) = True Then
                    If txtMsg.Text <> "" Then
                        SendSmsText(i) = txtMsg.Text.Trim
                        SendSmsMobileNo(i) = txtmob.Text.Trim
                    End If
                End If
            Next
            ' The form closes whether or not any index was queued.
            Me.Close()
        Catch ex As Exception
            ' The exception is logged under txtlog(i), using whatever loop index i had reached
            ' when the failure happened.
            txtlog(i) = txtlog(i).Insert(0, "Exception in sending Sms..." & Now())
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs nothing when Msg is empty. Any modem name outside the listed ones still gets AT+CMGF=1
    ''' but no send, and all replies are recorded only in the log.
    ''' </summary>
    Public Sub SmsSend(ByVal myno As Integer, ByVal Msg As String, ByVal ser As String, ByVal SimC As String)
        Try
            Dim j As Integer = 0
            Dim res2, res1 As String
            res2 = ""
            res1 = ""
            smsformat = Msg
            mysimcomm = SimC
            If smsformat <> "" Then
                ' AT+CMGF=1 switches the modem to text mode, which the quoted-number commands
                ' below rely on. Its reply is stored but not checked.
                s1 = smsExecuteCommand1(myno, "AT+CMGF=1", 100)
                ' These four modem names share one sequence. Names not listed here fall through to
                ' the EC325 and EC156 checks.
                If mysimcomm = "Huawei GSM 3G" Or mysimcomm = "Nokia GSM 3G" Or mysimcomm = "Siemens TC35i" Or mysimcomm = "Wave Com" Then
                    sendmessage = Trim(Msg)
                    ' The number comes from the mobileno field, last set in btnSend_Click, not
                    ' from a parameter. It is wrapped in double quotes and appended to SendCmd.
                    cmd = SendCmd & """" & mobileno & """"
                    txtlog(myno) = txtlog(myno).Insert(0, "Start..." & cmd & Now())
                    txtlog(myno) = txtlog(myno).Insert(0, cmd & Now() & vbCrLf)
                    smss1 = smsExecuteCommand1(myno, cmd, 150)
                    ' A CRLF followed by ">" is the modem's prompt for the message body. Without
                    ' it, the body is never written.
                    If smss1.Contains(vbCrLf & ">") Then
                        txtlog(myno) = txtlog(myno).Insert(0, sendmessage & Now() & vbCrLf)
                        ' Chr(26) is Ctrl+Z, which tells the modem the text is finished and should
                        ' be sent.
                        smss1 = smsExecuteCommand4(myno, sendmessage & Chr(26), 300)
                        txtlog(myno) = txtlog(myno).Insert(0, "...End" & Now() & vbCrLf)
                    End If
                Else
                    sendmessage = Trim(Msg)
                    'Huawei EC325 SIM module
                    If mysimcomm = "Huawei EC325" Then
                        ' For "0712", "Hi" this builds AT$HSMSSD=0712,2,0,1. The number is
                        ' unquoted and the message length is passed up front.
                        cmd = "AT$HSMSSD=" & mobileno & "," & sendmessage.Length.ToString & ",0,1"
                        txtlog(myno) = txtlog(myno).Insert(0, "Start..." & cmd & Now())
                        s1 = ExecuteCommand1EC325(myno, cmd, 150)
                        ' This module is expected to answer OK rather than the ">" prompt before
                        ' it accepts the body.
                        If s1.Contains(vbCrLf & "OK") Then
                            s1 = ExecuteCommand6(myno, sendmessage & Chr(26), 300)
                            If s1.Contains("$HSM") Then
                                txtlog(myno) = txtlog(myno).Insert(0, "...End" & Now() & vbCrLf)
                            End If
                        End If
                    Else
                        'Huawei EC156 SIM module
                        If mysimcomm = "HUAWEI EC156" Or mysimcomm = "HUAWEI EC1561" Then
                            cmd = SendCmdEC156 & """" & mobileno & """"
                            txtlog(myno) = txtlog(myno).Insert(0, "Start..." & Now())
                            s1 = smsExecuteCommand1(myno, cmd, 150)
                            If s1.Contains(vbCrLf & ">") Then
                                s1 = ExecuteCom2EC156(myno, sendmessage & Chr(26), 300)
                                ' "^HCMGSS:" is the reply ExecuteCom2EC156 waits for, and only
                                ' then is "...End" logged.
                                If s1.Contains("^HCMGSS:") Then
                                    txtlog(myno) = txtlog(myno).Insert(0, "...End" & Now() & vbCrLf)
                                End If
                            End If
                        End If

                    End If

                End If
            End If
        Catch ex As Exception
            ' Failures are logged with message and stack trace rather than rethrown, so callers
            ' get no signal.
            txtlog(myno) = txtlog(myno).Insert(0, "SendSms : " & ex.Message & ex.StackTrace & Now() & vbCrLf)
        End Try
    End Sub

    'Huawei EC156 SIM module
    Function ExecuteCom2EC156(ByVal myno As String, ByVal str As String, ByVal timeout As Integer) As String
        ' Writes a command plus CRLF and polls until "^HCMGSS:" or "ERROR" appears. It returns
        ' only the last chunk read, not everything received, and returns "" on any exception.
        Try
            Dim outputstr As String
            atccommand = str
            ComPort(myno).Write(atccommand & vbCrLf)
            outputstr = ""
            ' With timeout 300, j runs 0 to 300, giving 301 sleeps of 100 ms, or about 30 seconds
            ' at most.
            For j As Integer = 0 To timeout
                Threading.Thread.Sleep(100)
                outputstr = ComPort(myno).ReadExisting
                If outputstr.Contains("^HCMGSS:") Then
                    Exit For
                End If
                If outputstr.Contains("ERROR") Then
                    Exit For
                End If
            Next
            Return outputstr
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Same polling as smsExecuteCommand1, except the command ends with a bare carriage return
    ''' instead of CRLF.
    ''' </summary>
    Public Function ExecuteCommand1EC325(ByVal myno As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            Dim output As String
            Dim totoutput As String
            Dim outputstr As String
            atccommand = str
            ComPort(myno).Write(atccommand & vbCr)
            txtlog(myno) = txtlog(myno).Insert(0, "Command :" & atccommand & vbCrLf)
            output = ""
            totoutput = ""
            For j As Integer = 0 To timeout
                Threading.Thread.Sleep(100)
                output = ComPort(myno).ReadExisting
                If output.Contains(vbCrLf & "OK") Then
                    totoutput = totoutput & output
                    Exit For
                End If
                If output.Contains(vbCrLf & ">") Then
                    totoutput = totoutput & output
                    Exit For
                End If
                If output.Contains("ERROR") Then
                    totoutput = totoutput & output
                    Exit For
                End If
                ' Chunks without a stop token are still appended, so the returned text covers
                ' every read, not just the last.
                totoutput = totoutput & output
            Next
            txtlog(myno) = txtlog(myno).Insert(0, "Reply :" & totoutput & vbCrLf)
            Return totoutput
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Stops on "$HSM" or "ERROR". It keeps only the latest ReadExisting chunk, so SmsSend's "$HSM"
    ''' check sees that chunk alone.
    ''' </summary>
    Public Function ExecuteCommand6(ByVal myno As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            Dim output As String
            atccommand = str
            ComPort(myno).Write(atccommand & vbCrLf)
            txtlog(myno) = txtlog(myno).Insert(0, "Command :" & atccommand & vbCrLf)
            output = ""
            For j As Integer = 0 To timeout
                Threading.Thread.Sleep(100)
                output = ComPort(myno).ReadExisting
                If output.Contains("$HSM") Then
                    Exit For
                End If
                If output.Contains("ERROR") Then
                    Exit For
                End If
            Next
            txtlog(myno) = txtlog(myno).Insert(0, "Reply :" & output & vbCrLf)
            Return output
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Used for mode, recipient and EC156 commands. It stops on CRLF+"OK", CRLF+"&gt;" or "ERROR"
    ''' and returns all text read up to that point.
    ''' </summary>
    Public Function smsExecuteCommand1(ByVal myno As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            Dim output As String
            Dim totoutput As String
            Dim outputstr As String
            atccommand = str
            ComPort(myno).Write(atccommand & vbCrLf)
            txtlog(myno) = txtlog(myno).Insert(0, "Command :" & atccommand & vbCrLf)
            output = ""
            totoutput = ""
            ' With timeout 150 this allows 151 polls of 100 ms, about 15 seconds before returning
            ' whatever has arrived.
            For j As Integer = 0 To timeout
                Threading.Thread.Sleep(100)
                output = ComPort(myno).ReadExisting
                If output.Contains(vbCrLf & "OK") Then
                    totoutput = totoutput & output
                    Exit For
                End If
                If output.Contains(vbCrLf & ">") Then
                    totoutput = totoutput & output
                    Exit For
                End If
                If output.Contains("ERROR") Then
                    totoutput = totoutput & output
                    Exit For
                End If
                totoutput = totoutput & output
            Next
            txtlog(myno) = txtlog(myno).Insert(0, "Reply :" & totoutput & vbCrLf)
            Return totoutput
        Catch ex As Exception
            ' Unlike the other helpers, this one also logs the exception text before returning "".
            txtlog(myno) = txtlog(myno).Insert(0, "smsExecuteCommand1 : " & ex.Message & Now() & vbCrLf)
            Return ""
        End Try
    End Function
    Public Function smsExecuteCommand4(ByVal myno As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            Dim output As String
            ' Trim removes only surrounding spaces, so the trailing Chr(26) stays and CRLF is
            ' added after it.
            atccommand = Trim(str)
            ComPort(myno).Write(atccommand & vbCrLf)
            txtlog(myno) = txtlog(myno).Insert(0, "Command :" & atccommand & vbCrLf)
            output = ""
            For j As Integer = 0 To timeout
                Threading.Thread.Sleep(100)
                output = ComPort(myno).ReadExisting
                ' Stops on CRLF+"OK" or "ERROR" and returns only the last chunk read. SmsSend
                ' stores this but does not inspect it.
                If output.Contains(vbCrLf & "OK") Then
                    Exit For
                End If
                If output.Contains("ERROR") Then
                    Exit For
                End If
            Next
            txtlog(myno) = txtlog(myno).Insert(0, "Reply :" & output & vbCrLf)
            Return output
        Catch ex As Exception
            Return ""
        End Try
    End Function

    
End Class
