''' <summary>
''' Polls every 500 ms while YahooConnectIn is true. When Sent is set, it writes one command to
''' Ping_runProcess stdin: "Loggout" becomes a logout line for WId, "exit" sends EXIT and tears down
''' the shared reader, writer and process, and any other text is sent to WId. Each branch clears
''' WMessage and Sent, so a command is written once.
''' </summary>
Public Class YahooWrite
    Dim WriterStdIn As System.IO.StreamWriter
    Public Sub WriteMessage()
        Do While YahooConnectIn

            If Sent = True Then
                WriterStdIn = Ping_runProcess.StandardInput
                If WMessage = "Loggout" Then

                    WriterStdIn.WriteLine("logout" & " " & WId & " " & WMessage)
                    WMessage = ""
                    Sent = False
                ElseIf WMessage = "exit" Then
                    WriterStdIn.WriteLine("EXIT")
                    WMessage = ""
                    Sent = False
                    YahooButtons = False
                    ObjYahooRead = Nothing
                    thr_YahooRead = Nothing
                    ObjYahooWrite = Nothing
                    thr_YahooWrite = Nothing
                    Ping_runProcess.Dispose()
                    Ping_runProcess = Nothing
                    Ping_runStartInfo = Nothing
                    ' Cleared last, after the process is released, which ends this loop.
                    YahooConnectIn = False
                Else
                    WriterStdIn.WriteLine("send" & " " & WId & " " & WMessage)
                    WMessage = ""
                    Sent = False
                End If
            End If
            Threading.Thread.Sleep(500)
        Loop
    End Sub
End Class
