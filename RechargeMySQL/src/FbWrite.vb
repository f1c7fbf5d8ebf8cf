''' <summary>
''' Polls every 500 ms while FbConnectIn is True. Once SentFb is set, it writes one command built
''' from WIdFb and WMessageFb to the java process's input: a logout line for "Loggout", EXIT for
''' "exit", and a send line for anything else. It then clears SentFb.
''' </summary>
Public Class FbWrite
    Dim WriterStdIn As System.IO.StreamWriter
    Public Sub WriteMessage()
        While FbConnectIn
            If SentFb Then
                WriterStdIn = Ping_runProcessFb.StandardInput()
                If WMessageFb = "Loggout" Then
                    WriterStdIn.WriteLine("logout " & WIdFb & " " & WMessageFb)
                ElseIf WMessageFb = "exit" Then
                    ' Clearing FbConnectIn also stops FbRead.ReadMessage.
                    FbConnectIn = False
                    FbButtons = False
                    WriterStdIn.WriteLine("EXIT")
                    ObjFbRead = Nothing
                    thr_FbRead = Nothing
                    ObjFbWrite = Nothing
                    thr_FbWrite = Nothing
                    Ping_runProcessFb.Close()
                    Ping_runProcessFb = Nothing
                    Ping_runStartInfoFb = Nothing
                Else
                    WriterStdIn.WriteLine("send " & WIdFb & " " & WMessageFb)
                End If
                SentFb = False
            End If

            Threading.Thread.Sleep(500)
        End While
    End Sub
End Class
