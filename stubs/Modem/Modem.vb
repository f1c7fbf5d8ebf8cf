' Stand-in for a GSM modem (a device that can't be had here). It talks on its standard input and output, so socat
' puts it behind a pseudo-terminal that the program opens as the channel's serial port:
'   socat pty,raw,echo=0,link=/tmp/ttyModem1 EXEC:"mono Modem.exe /tmp/modem1.log"
' It answers the AT commands the program sends, keeps the messages it was given (AT+CMGL lists them, AT+CMGD
' deletes one) and writes every command and message to the log file named on its command line.
Imports System.IO
Imports System.Text

Module Modem
    Private log As StreamWriter
    Private output As Stream
    Private ReadOnly messages As New List(Of String())

    Sub Main(ByVal args As String())
        log = New StreamWriter(If(args.Length > 0, args(0), "modem.log"), True) With {.AutoFlush = True}
        output = Console.OpenStandardOutput()
        Dim input As Stream = Console.OpenStandardInput()
        Dim line As New StringBuilder
        Dim recipient As String = Nothing
        Dim hcmgs As Boolean
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do
            If recipient IsNot Nothing Then
                ' After AT+CMGS the text runs up to Ctrl-Z (26); Esc (27) drops it.
                If b = 26 Then
                    messages.Add({recipient, line.ToString().Trim()})
                    log.WriteLine("SMS to " & recipient & ": " & line.ToString().Trim())
                    Reply(If(hcmgs, vbCrLf & "^HCMGSS:" & messages.Count & vbCrLf, "") & vbCrLf & "+CMGS: " & messages.Count & vbCrLf & vbCrLf & "OK" & vbCrLf)
                    recipient = Nothing
                    line.Clear()
                ElseIf b = 27 Then
                    recipient = Nothing
                    line.Clear()
                Else
                    line.Append(ChrW(b))
                End If
            ElseIf b = 13 OrElse b = 10 Then
                Dim command As String = line.ToString().Trim()
                line.Clear()
                If command = "" Then Continue Do
                log.WriteLine("> " & command)
                Dim upper As String = command.ToUpperInvariant()
                If upper.StartsWith("AT+CMGS=") OrElse upper.StartsWith("AT^HCMGS=") Then
                    hcmgs = upper.StartsWith("AT^")
                    recipient = command.Substring(command.IndexOf("=") + 1).Trim(""""c)
                    Reply(vbCrLf & "> ")
                Else
                    Reply(Answer(upper))
                End If
            Else
                line.Append(ChrW(b))
            End If
        Loop
    End Sub

    ''' <summary>The modem's answer to one command line.</summary>
    Private Function Answer(ByVal command As String) As String
        Dim ok As String = vbCrLf & "OK" & vbCrLf
        If command = "ATI" OrElse command = "AT+CGMI" OrElse command = "AT+CGMM" Then Return vbCrLf & "Modem stand-in" & vbCrLf & ok
        If command.StartsWith("AT+CMGL") Then
            Dim list As New StringBuilder
            For i As Integer = 0 To messages.Count - 1
                If messages(i) IsNot Nothing Then list.Append(vbCrLf & "+CMGL: " & (i + 1) & ",""STO SENT"",""" & messages(i)(0) & """" & vbCrLf & messages(i)(1))
            Next
            Return list.ToString() & vbCrLf & ok
        End If
        If command.StartsWith("AT+CMGD=") Then
            Dim index As Integer = CInt(Val(command.Substring(8))) - 1
            If index < 0 OrElse index >= messages.Count Then Return vbCrLf & "ERROR" & vbCrLf
            messages(index) = Nothing
            Return ok
        End If
        ' SIM toolkit: after a restart the module says it is ready; each response to the SIM brings its next
        ' proactive command.
        If command = "AT+CFUN=1" Then Return ok & vbCrLf & "+WIND: 4" & vbCrLf
        If command = "AT+STIN?" OrElse command.StartsWith("AT+STGR=") Then Return vbCrLf & "+STIN: 0" & vbCrLf & ok
        If command.StartsWith("AT^SSTR=") Then Return ok & vbCrLf & "^SSTN: 37" & vbCrLf
        If command.StartsWith("AT+STGI=") Then Return vbCrLf & "+STGI: " & command.Substring(8) & ",""Menu""" & vbCrLf & ok
        If command.StartsWith("AT^SSTGI=") Then Return vbCrLf & "^SSTGI: " & command.Substring(9) & ",0" & vbCrLf & ok
        If command.StartsWith("AT") Then Return ok
        Return vbCrLf & "ERROR" & vbCrLf
    End Function

    Private Sub Reply(ByVal text As String)
        log.WriteLine("< " & text.Replace(vbCrLf, " ").Trim())
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
        output.Write(bytes, 0, bytes.Length)
        output.Flush()
    End Sub
End Module
