''' <summary>
''' Per-slot twin of FbRead. The constructor starts a java process for slot Index, with FbJarPath,
''' the user name and the password as arguments, using the shared ObjRunStarInFoFb,
''' ObjRunProcessOutFb, GetFbIdsOut and txtlog arrays at that slot. ReadMessage then reads that
''' process's output while FbConnect(i) is True and parses message lines the same way into
''' ArrayListRequestQueueOutFb(i). It sets FbOut(i) and FbButtonsOut(i) on login and FbSignIn(i) on
''' failure. The constructor has no Try, so a failed start throws to the caller.
''' </summary>
Public Class FbReadOut
    Dim i As Integer
    Dim readerStdOut As System.IO.StreamReader
    Dim output As String
    Dim a(25) As String
    Dim messtr As String

    ''' <summary>
    ''' The slots at Index in ObjRunStarInFoFb and ObjRunProcessOutFb are used without being created
    ''' here, so they must already hold objects.
    ''' </summary>
    Public Sub New(ByVal UserName As String, ByVal Password As String, ByVal Index As Integer)
        i = Index
        Dim FbAgsCodeOut = FbJarPath & " " & UserName & " " & Password

        ObjRunStarInFoFb(i).FileName = "java"
        ObjRunStarInFoFb(i).UseShellExecute = False
        ObjRunStarInFoFb(i).CreateNoWindow = True
        ObjRunStarInFoFb(i).Arguments = FbAgsCodeOut
        ObjRunStarInFoFb(i).RedirectStandardOutput = True
        ObjRunStarInFoFb(i).RedirectStandardInput = True

        ObjRunProcessOutFb(i).EnableRaisingEvents = True
        ObjRunProcessOutFb(i).StartInfo = ObjRunStarInFoFb(i)

        ObjRunProcessOutFb(i).Start()
        GetFbIdsOut(i) = ObjRunProcessOutFb(i).Id
        ' Logging stops at the last double quote, so an unquoted password that follows a quoted
        ' path is left out of txtlog(i).
        txtlog(i) = txtlog(i).Insert(0, FbAgsCodeOut.Substring(0, FbAgsCodeOut.LastIndexOf("""")) & """" & vbNewLine)
        Threading.Thread.Sleep(100)
    End Sub

    'Methods
    Public Sub ReadMessage()
        While FbConnect(i)
            Try
                readerStdOut = ObjRunProcessOutFb(i).StandardOutput()
                Application.DoEvents()
                output = readerStdOut.ReadLine()
                If output <> "" And Not output = "message sent" Then
                    If output.Contains("login successfully") Then
                        FbOut(i) = True
                        FbButtonsOut(i) = True
                    ElseIf output.Contains("message") Then
                        Dim message = ""
                        Dim j As Integer = 0
                        a = output.Split(":")
                        messtr = a(1).Substring(2, a(1).IndexOf("message") - 2)
                        If a.Length > 3 Then
                            For Each s As String In a
                                j += 1
                                If j > 2 Then
                                    message = message & " " & s
                                End If
                            Next
                            ArrayListRequestQueueOutFb(i).Add(message.Trim & "||" & messtr.Trim)
                        Else
                            ArrayListRequestQueueOutFb(i).Add(a(2).Trim & "||" & messtr.Trim)
                        End If


                    ElseIf output.Contains("logout") Then
                        ' Ends this loop. The process slot is released by dropping references,
                        ' without the Dispose call that FbRead makes.
                        FbConnect(i) = False
                        ObjRunProcessOutFb(i) = Nothing
                        ObjRunStarInFoFb(i) = Nothing
                    ElseIf output.Contains("failed") Or output.Contains("not-authorized") Then
                        FbSignIn(i) = "Loggin Failed"
                        txtlog(i) = txtlog(i).Insert(0, "Error In Loggin OutGoing Fb : " & output & vbNewLine)
                    End If
                End If
                Threading.Thread.Sleep(200)
            Catch ex As Exception
                txtlog(i) = txtlog(i).Insert(0, "Error In OutGoing Fb ReadOut " & ex.Message & vbNewLine)
            End Try
        End While
    End Sub

End Class
