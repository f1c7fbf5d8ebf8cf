''' <summary>
''' Starts a java child process for slot i, passing the JarPath text plus the user name and password
''' as arguments with stdin and stdout redirected, and records its process id in a shared array.
''' ReadMessage then loops while YahooConnect(i) is true, reading one stdout line per pass:
''' "Connected" sets the slot's ready flags, "message" lines are queued as sender||text, "Logout"
''' clears the flag and drops the process references, and login failures are logged. The constructor
''' only sets properties on existing entries, so both arrays must already hold objects at index i.
''' </summary>
Public Class YahooReadOut
    Dim readerStdOut As System.IO.StreamReader
    Dim output As String
    Dim a(25) As String
    Dim messtr As String
    Dim i As Integer
    Public Sub New(ByVal UserName As String, ByVal Password As String, ByVal Index As Integer)
        i = Index
        Dim str As String
        str = JarPath & " " & UserName & " " & Password
        '- - - - - - - - - - - - - - - - - - -
        'Inialisation Start Info
        '- - - - - - - - - - - - - - - - - - -
        ObjRunStarInFo(i).FileName = "java"
        ObjRunStarInFo(i).UseShellExecute = False
        ObjRunStarInFo(i).CreateNoWindow = True
        ObjRunStarInFo(i).Arguments = str
        ObjRunStarInFo(i).RedirectStandardOutput = True
        ' Stdin is redirected so YahooWriteOut for the same index can send commands to this
        ' process.
        ObjRunStarInFo(i).RedirectStandardInput = True
        '- - - - - - - - - - - - - - - - - - - 
        'Inialisation Run Process
        '- - - - - - - - - - - - - - - - - - -

        ObjRunProcessOut(i).EnableRaisingEvents = True
        ObjRunProcessOut(i).StartInfo = ObjRunStarInFo(i)

        ObjRunProcessOut(i).Start()
        GetYahooIdsOut(i) = ObjRunProcessOut(i).Id
        Threading.Thread.Sleep(100)
    End Sub
    Public Sub ReadMessage()
        Do While YahooConnect(i)
            Try
                readerStdOut = ObjRunProcessOut(i).StandardOutput
                Application.DoEvents()

                ' ReadLine blocks until a line arrives; at end of stream it returns Nothing, which
                ' compares equal to "" and is skipped.
                output = readerStdOut.ReadLine
                If output <> "" Then
                    If output.Contains("Connected") Then
                        YahooOut(i) = True
                        YahooButtonsOut(i) = True
                    ElseIf output.Contains("message") Then
                        ' For "message 1 bob hi there", a(2) is "bob"; Substring(9) gives " bob hi
                        ' there", removing "bob" and trimming leaves "hi there", and "bob||hi
                        ' there" is queued.
                        a = output.Split(" ")
                        messtr = output
                        messtr = messtr.Substring(9)
                        Dim senderPos As Integer = messtr.IndexOf(a(2))
                        If senderPos >= 0 Then messtr = messtr.Remove(senderPos, a(2).Length)
                        messtr = Trim(messtr)
                        ArrayListRequestQueueOut(i).Add(a(2) & "||" & messtr)
                    ElseIf output.Contains("Logout") Then
                        YahooConnect(i) = False
                        ' With YahooConnect(i) false, the loop exits after this pass.
                        ObjRunProcessOut(i) = Nothing
                        obJRunStarInfo(i) = Nothing
                    ElseIf output.Contains("Login Failed") Or output.Contains("not-authorized") Or output.Contains("Invalid username") Then
                        YahooSignIn(i) = "Loggin Failed"
                        txtlog(i) = txtlog(i).Insert(0, "Error In Loggin OutGoing Yahoo : " & output & vbNewLine)
                    End If
                End If


                Threading.Thread.Sleep(200)

            Catch et As Exception

                ' A line with fewer than three words or under nine characters throws here; the
                ' error is prepended, newest first, and the loop continues.
                txtlog(i) = txtlog(i).Insert(0, "Error In OutGoing Yahoo ReadOut " & et.Message & vbNewLine)
            End Try

        Loop

    End Sub
End Class
