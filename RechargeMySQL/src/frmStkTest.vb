''' <summary>
''' Runs a scripted sequence of SIM toolkit AT commands over a serial channel and shows a log of
''' every command and reply. The click handler fills the step template from the form fields, splits
''' it into steps and sends each one through one of four ExecuteCommand helpers, choosing the
''' command dialect by the selected SIM tool. Each helper writes a line, polls the port until its
''' own reply marker, "ERROR" or its pass limit, and prepends both command and reply to the shared
''' txtlogg buffer. That buffer is copied to txtLog only after the whole run ends.
''' </summary>
Public Class frmStkTest

    ''' <summary>
    ''' Steps of the most recent run, split from the filled template on ";"; it is reassigned on
    ''' each click.
    ''' </summary>
    Dim spl() As String
    ''' <summary>
    ''' Shared log buffer that every helper prepends to, so the newest entry is always at the top.
    ''' </summary>
    Dim txtlogg As String
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtlogg = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim StkNumber As Integer
        Dim PauseCnt As Integer
        Dim result As String
        Dim splpause() As String
        Dim strv As String
        Dim spltempo() As String
        Dim stktemp As Integer
        Dim cnnlnumber As String
        Dim reslt As String = ""
        ' Disabled for the whole run and re-enabled at the end or on the early exit, so a second
        ' click cannot start an overlapping run on the same port.
        Button1.Enabled = False
        ' "<pinno>" is replaced before "<pin>"; in the reverse order "<pin>" would match inside
        ' "<pinno>" and leave a stray "no". For example, "S;S1;R=1;M1=<amt>" with amount 50
        ' becomes four steps, the last being "M1=50".
        Dim stkfrmt As String = txtStk.Text.Replace("<mobileno>", txtMob.Text).Replace("<amt>", txtAmnt.Text).Replace("<pinno>", txtPin.Text).Replace("<pin>", txtPin.Text)
        spl = stkfrmt.Split(";")
        ' One pause per R step, in order, plus one for a final RI step, e.g. "3000,5000". If there
        ' are fewer entries than needed, the index error is caught below and logged, and the
        ' remaining steps are skipped.
        splpause = txtPause.Text.Split(",")
        StkNumber = 0
        PauseCnt = 0
        cnnlnumber = txtChnnlNumber.Text
        strv = ""
        ' A non-empty result is treated as a detected port. On an empty result the run stops
        ' before any command is sent.
        reslt = MainForm.CheckDetail(cnnlnumber, txtComPort.Text, "Channel" + cnnlnumber)
        If reslt <> "" Then
            txtlogg = txtlogg.Insert(0, reslt & vbCrLf)
            txtlogg = txtlogg.Insert(0, ComPort(cnnlnumber).PortName & " Connected" & vbCrLf)
        Else
            MsgBox("Com Port not Detected.", MsgBoxStyle.OkOnly, "Com Port")
            Button1.Enabled = True
            Exit Sub
        End If

        Try
        If cmbSimTool.Text = "Wave Com" Then

            ' Each setup command must reply OK or the chain stops and no step is sent. A helper
            ' that throws returns "", which also ends the chain.
            result = ExecuteCommand1(cnnlnumber, "AT+WIND=15", 50)
            If result.Contains("OK") Then
                result = ExecuteCommand1(cnnlnumber, "AT+STSF=2,""5FFFFFFF7F""", 50)
                If result.Contains("OK") Then
                    result = ExecuteCommand1(cnnlnumber, "AT+STSF=1", 50)
                    If result.Contains("OK") Then
                        ' The reply is not checked; the steps run as soon as this wait ends.
                        ExecuteCommand5(cnnlnumber, "AT+CFUN=1", 50)

                        ' StkNumber is incremented for every step, including empty or unmatched
                        ' ones, so it always equals the step's index in spl.
                        For Each star As String In spl
                            If star = "S" Then
                                txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT+STIN?" & vbCrLf)
                                result = ExecuteCommand2(cnnlnumber, "AT+STIN?", 100)
                            End If
                            If star = "S1" Then
                                txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT+STGI=0" & vbCrLf)
                                result = ExecuteCommand1(cnnlnumber, "AT+STGI=0", 100)
                            End If
                            If star.Contains("=") Then
                                ' Only the text between the first and second "=" is used.
                                ' "M2=0,1,2" gives the key "M2" and the argument "0,1,2".
                                spltempo = star.Split("=")
                                If spltempo(0) = "R" Then
                                    txtlogg = txtlogg.Insert(0, "Pause " & PauseCnt + 1 & " :" & splpause(PauseCnt) & vbCrLf)
                                    ' Val turns the pause text into milliseconds. Non-numeric text
                                    ' gives 0, so no wait happens.
                                    Threading.Thread.Sleep(Val(splpause(PauseCnt)))
                                    txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT+STGI=" & spltempo(1) & vbCrLf)
                                    result = ExecuteCommand1(cnnlnumber, "AT+STGI=" & spltempo(1) & "", 100)
                                    PauseCnt += 1
                                End If
                                If spltempo(0) = "M1" Then
                                    txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT+STGR=0,1," & spltempo(1) & vbCrLf)
                                    result = ExecuteCommand2(cnnlnumber, "AT+STGR=0,1," & spltempo(1) & "", 100)
                                End If
                                If spltempo(0) = "M2" Or spltempo(0) = "M3" Or spltempo(0) = "M4" Then
                                    txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT+STGR=" & spltempo(1) & vbCrLf)
                                    result = ExecuteCommand2(cnnlnumber, "AT+STGR=" & spltempo(1) & "", 100)
                                End If
                                If spltempo(0) = "I" Then
                                    ' The argument is sent after a carriage return and ended by
                                    ' Chr(26), so the text is framed as a separate payload rather
                                    ' than as part of the command line.
                                    txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT+STGR=3,1," & vbCr & spltempo(1) & Chr(26) & vbCrLf)
                                    result = ExecuteCommand2(cnnlnumber, "AT+STGR=3,1," & vbCr & spltempo(1) & Chr(26), 100)
                                End If
                                If spltempo(0) = "RI" Then
                                    ' An RI step waits only when it is the last step. For "S;RI=1"
                                    ' it waits at index 1 = Length - 1, and PauseCnt is not
                                    ' advanced.
                                    If StkNumber = spl.Length - 1 Then
                                        txtlogg = txtlogg.Insert(0, "Pause " & PauseCnt + 1 & " :" & splpause(PauseCnt) & vbCrLf)
                                        Threading.Thread.Sleep(Val(splpause(PauseCnt)))
                                    End If
                                    txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT+STGI=" & spltempo(1) & vbCrLf)
                                    result = ExecuteCommand1(cnnlnumber, "AT+STGI=" & spltempo(1) & "", 100)
                                End If

                            End If
                            StkNumber += 1
                        Next
                    End If
                End If
            End If
        Else

            ' In this branch the steps below run whether or not this setup succeeds, because the
            ' step loop sits outside the If.
            result = ExecuteCommand1(cnnlnumber, "AT+CPMS=""MT"",""MT"",""MT""", 100)
            If result.Contains("OK") Then
                txtlogg = txtlogg.Insert(0, ComPort(cnnlnumber).PortName & " Activated" & vbCrLf)
                result = ExecuteCommand1(cnnlnumber, "AT^SSTA=1,0", 100)

                If result.Contains("OK") Then
                    ExecuteCommand5(cnnlnumber, "AT+CFUN=1", 50)
                End If

            End If
            For Each star As String In spl
                If star = "S" Then
                    txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT^SSTGI=37" & vbCrLf)
                    result = ExecuteCommand1(cnnlnumber, "AT^SSTGI=37", 100)
                End If
                If star = "S1" Then
                    txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT^SSTGI=254,0,1" & vbCrLf)
                    result = ExecuteCommand1(cnnlnumber, "AT^SSTR=254,0,1", 100)
                End If
                If star.Contains("=") Then
                    spltempo = star.Split("=")
                    If spltempo(0) = "R" Then
                        txtlogg = txtlogg.Insert(0, "Pause " & PauseCnt + 1 & " :" & splpause(PauseCnt) & vbCrLf)
                        Threading.Thread.Sleep(Val(splpause(PauseCnt)))
                        txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT^SSTGI=" & spltempo(1) & vbCrLf)
                        result = ExecuteCommand1(cnnlnumber, "AT^SSTGI=" & spltempo(1) & "", 100)
                        PauseCnt += 1
                    End If
                    If spltempo(0) = "M1" Then
                        txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT^SSTR=211,0," & spltempo(1) & vbCrLf)
                        result = ExecuteCommand_SSTN(cnnlnumber, "AT^SSTR=211,0," & spltempo(1) & "", 100)
                    End If
                    If spltempo(0) = "M2" Or spltempo(0) = "M3" Or spltempo(0) = "M4" Then
                        txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT^SSTR=" & spltempo(1) & vbCrLf)
                        result = ExecuteCommand_SSTN(cnnlnumber, "AT^SSTR=" & spltempo(1) & "", 100)
                    End If
                    If spltempo(0) = "I" Then
                        txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT^SSTR=35,0,," & spltempo(1) & vbCrLf)
                        result = ExecuteCommand_SSTN(cnnlnumber, "AT^SSTR=35,0,," & spltempo(1) & "", 100)
                    End If
                    If spltempo(0) = "RI" Then
                        If StkNumber = spl.Length - 1 Then
                            txtlogg = txtlogg.Insert(0, "Pause " & PauseCnt + 1 & " :" & splpause(PauseCnt) & vbCrLf)
                            Threading.Thread.Sleep(Val(splpause(PauseCnt)))
                        End If
                        txtlogg = txtlogg.Insert(0, "Stk " & StkNumber & " AT^SSTR=" & spltempo(1) & vbCrLf)
                        result = ExecuteCommand1(cnnlnumber, "AT^SSTR=" & spltempo(1) & "", 100)
                    End If

                End If
                StkNumber += 1
            Next
        End If
        Catch ex As Exception
            txtlogg = txtlogg.Insert(0, ex.Message & vbCrLf)
        End Try
        txtLog.Text = txtlogg

        ' Reached after both a full run and a caught exception, so the port is closed either way.
        ComPort(cnnlnumber).Close()
        Button1.Enabled = True
    End Sub

   
    ''' <summary>
    ''' Waits up to timeout+1 passes of 200 ms, about 10.2 s for a timeout of 50. Reads are
    ''' accumulated, and it stops once "+WIND: 4" follows a line break or "ERROR" appears. Any
    ''' exception gives "".
    ''' </summary>
    Function ExecuteCommand5(ByVal Chnnl As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            Dim response As String
            Dim stringread As String
            stringread = str
            ComPort(Chnnl).Write(stringread & vbCrLf)
            txtlogg = txtlogg.Insert(0, "Command :" + stringread & vbCrLf)

            response = ""
            For i = 0 To timeout
                Threading.Thread.Sleep(200)
                response = response + ComPort(Chnnl).ReadExisting()
                If response.Contains(vbCrLf & "+WIND: 4") = True Then
                    Exit For
                ElseIf response.Contains("ERROR") Then
                    Exit For
                End If
            Next
            txtlogg = txtlogg.Insert(0, "Reply :" + response & vbCrLf)
            Return response
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Sends one command line and returns all text read until OK, a "&gt;" prompt, ERROR or the
    ''' pass limit. On an exception it returns "", so callers testing for "OK" see a failure.
    ''' </summary>
    Function ExecuteCommand1(ByVal Chnnl As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            Dim response As String
            Dim stringread As String
            stringread = str
            ComPort(Chnnl).Write(stringread & vbCrLf)
            txtlogg = txtlogg.Insert(0, "Command :" + stringread & vbCrLf)

            response = ""
            Dim res As String = ""
            ' Waits up to timeout+1 passes of 100 ms, about 10.1 s for a timeout of 100. All
            ' chunks read so far are tested for OK, ">" or ERROR, while res keeps every chunk.
            For i = 0 To timeout
                Threading.Thread.Sleep(100)
                response = ComPort(Chnnl).ReadExisting()
                If (res & response).Contains(vbCrLf & "OK") = True Then
                    res = res & response
                    Exit For
                ElseIf (res & response).Contains(vbCrLf & ">") Then
                    res = res & response
                    Exit For
                ElseIf (res & response).Contains("ERROR") Then
                    res = res & response
                    Exit For
                Else
                    res = res & response
                End If
            Next
            txtlogg = txtlogg.Insert(0, "Reply :" + res & vbCrLf)
            Return res
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Each pass tests only the chunk read in that pass. A "^SSTN" or "ERROR" marker split across
    ''' two reads is not matched, and polling runs to the full limit of timeout+1 passes of 100 ms.
    ''' </summary>
    Function ExecuteCommand_SSTN(ByVal Chnnl As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            Dim response As String
            Dim stringread As String
            stringread = str
            ComPort(Chnnl).Write(stringread & vbCrLf)
            txtlogg = txtlogg.Insert(0, "Command :" + stringread & vbCrLf)

            response = ""
            Dim res As String = ""
            For i = 0 To timeout
                Threading.Thread.Sleep(100)
                response = ComPort(Chnnl).ReadExisting()
                ' The marker must follow a line break, so "^SSTN" at the very start of a chunk
                ' does not end the wait.
                If response.Contains(vbCrLf & "^SSTN") = True Then
                    res = res & response
                    Exit For
                ElseIf response.Contains("ERROR") Then
                    res = res & response
                    Exit For
                Else
                    res = res & response
                End If
            Next
            txtlogg = txtlogg.Insert(0, "Reply :" + res & vbCrLf)
            Return res
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Accumulates every read and stops as soon as "+STIN:" or "ERROR" appears anywhere, or after
    ''' timeout+1 passes of 100 ms, about 10.1 s for 100. On an exception it returns "".
    ''' </summary>
    Function ExecuteCommand2(ByVal myno As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            Dim response As String

            Dim stringread As String
            stringread = str
            ComPort(myno).Write(stringread & vbCrLf)
            txtlogg = txtlogg.Insert(0, "Command :" + stringread & vbCrLf)

            response = ""
            For i = 0 To timeout
                Threading.Thread.Sleep(100)
                response = response + ComPort(myno).ReadExisting()
                If response.Contains("+STIN:") = True Then
                    Exit For
                ElseIf response.Contains("ERROR") Then
                    Exit For
                End If
            Next
            txtlogg = txtlogg.Insert(0, "Reply :" + response & vbCrLf)
            Return response
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Private Sub btnClr_Click(sender As Object, e As EventArgs) Handles btnClr.Click
        ' The buffer must be cleared as well as the box. Otherwise the next run would copy the old
        ' entries back into txtLog.
        txtlogg = ""
        txtLog.Text = ""
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub txtStk_TextChanged(sender As Object, e As EventArgs) Handles txtStk.TextChanged

    End Sub
End Class
