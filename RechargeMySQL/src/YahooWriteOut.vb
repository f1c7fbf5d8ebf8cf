''' <summary>
''' Per-index writer: the constructor's index picks the slot in the shared arrays. WriteMessage
''' polls every 500 ms while YahooConnect(i) holds, writing a logout, EXIT or send command built
''' from WIdOut(i) and WMessageOut(i) to the java process that YahooReadOut started for that slot.
''' </summary>
Public Class YahooWriteOut
    Dim WriterStdIn As System.IO.StreamWriter
    Dim i As Integer
    Public Sub New(ByVal Index As Integer)
        i = Index
    End Sub
    Public Sub WriteMessage()
        Do While YahooConnect(i)

            ' Callers must fill WIdOut(i) and WMessageOut(i) before setting SentOut(i); every
            ' branch clears all three, so each command goes out once.
            If SentOut(i) = True Then
                WriterStdIn = ObjRunProcessOut(i).StandardInput
                If WMessageOut(i) = "Loggout" Then
                    WriterStdIn.WriteLine("logout" & " " & WIdOut(i) & " " & WMessageOut(i))
                    SentOut(i) = False
                    WIdOut(i) = ""
                    WMessageOut(i) = ""

                ElseIf WMessageOut(i) = "exit" Then
                    WriterStdIn.WriteLine("EXIT")
                    SentOut(i) = False
                    WIdOut(i) = ""
                    WMessageOut(i) = ""
                    ObjRunProcessOut(i).Close()
                    ObjRunProcessOut(i) = Nothing
                    obJRunStarInfo(i) = Nothing
                    ' Clearing this flag ends both this loop and YahooReadOut.ReadMessage for the
                    ' same index.
                    YahooConnect(i) = False
                Else
                    WriterStdIn.WriteLine("send" & " " & WIdOut(i) & " " & WMessageOut(i))
                    SentOut(i) = False
                    WIdOut(i) = ""
                    WMessageOut(i) = ""
                End If
            End If
            Threading.Thread.Sleep(500)
        Loop

    End Sub
End Class
