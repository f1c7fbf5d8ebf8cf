''' <summary>
''' Slot-indexed twin of FbWrite for the process in ObjRunProcessOutFb(i), polling every 500 ms
''' while FbConnect(i) is True. After each write it clears SentOutFb(i), WIdOutFb(i) and
''' WMessageOutFb(i). On "exit" it writes EXIT, drops its references to the process and sets
''' FbConnect(i) to False, which also ends FbReadOut's loop for that slot.
''' </summary>
Public Class FbWriteOut
    Dim i As Integer
    Dim WriterStdIn As System.IO.StreamWriter
    Public Sub New(ByVal Index As Integer)
        i = Index
    End Sub
    Public Sub WriteMessage()
        While FbConnect(i)
            If SentOutFb(i) Then
                WriterStdIn = ObjRunProcessOutFb(i).StandardInput()
                If WMessageOutFb(i) = "Loggout" Then
                    WriterStdIn.WriteLine("logout " & WIdOutFb(i) & " " & WMessageOutFb(i))
                    SentOutFb(i) = False
                    WIdOutFb(i) = ""
                    WMessageOutFb(i) = ""
                ElseIf WMessageOutFb(i) = "exit" Then
                    WriterStdIn.WriteLine("EXIT")
                    SentOutFb(i) = False
                    WIdOutFb(i) = ""
                    WMessageOutFb(i) = ""
                    ObjRunProcessOutFb(i) = Nothing
                    ObjRunStarInFoFb(i) = Nothing
                    FbConnect(i) = False
                Else
                    WriterStdIn.WriteLine("send " & WIdOutFb(i) & " " & WMessageOutFb(i))
                    SentOutFb(i) = False
                    WIdOutFb(i) = ""
                    WMessageOutFb(i) = ""
                End If
            End If
            Threading.Thread.Sleep(500)
        End While
    End Sub
End Class
