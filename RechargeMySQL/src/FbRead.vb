' Starts a java child process with redirected input and output, then turns the lines it prints
' into queued requests. The constructor sets up the shared Ping_runProcessFb and must run first,
' because ReadMessage reads that process's output in a loop that lasts while FbConnectIn is True.
' Message lines go to ArrayListRequestQueueInFb as "text||messtr". Login and logout lines set FbIn
' and FbConnectIn, and errors go to the front of FbLog.
Imports System.Threading
Public Class FbRead
    Dim readerStdOut As System.IO.StreamReader
    Dim output As String
    Dim a(25) As String
    Dim messtr As String

    Public Sub New(ByVal s As String)
        Try
            Ping_runStartInfoFb.FileName = "java"
            Ping_runStartInfoFb.UseShellExecute = False
            Ping_runStartInfoFb.CreateNoWindow = True
            Ping_runStartInfoFb.Arguments = s
            Ping_runStartInfoFb.RedirectStandardOutput = True
            Ping_runStartInfoFb.RedirectStandardInput = True

            Ping_runProcessFb.EnableRaisingEvents = True
            Ping_runProcessFb.StartInfo = Ping_runStartInfoFb

            Ping_runProcessFb.Start()
            GetFbIdsOut(0) = Ping_runProcessFb.Id
            ' Only the text of s up to its last double quote is logged; anything after that quote
            ' stays out of FbLog.
            FbLog = FbLog.Insert(0, s.Substring(0, s.LastIndexOf("""")) & """" & vbNewLine)
            Thread.Sleep(100)
        Catch ex As Exception
            FbLog = FbLog.Insert(0, "Fb Loggin Error While starting Java in FbRead Class" & ex.Message & vbNewLine)
        End Try
    End Sub

    Public Sub ReadMessage()
        While FbConnectIn
            Try

                readerStdOut = Ping_runProcessFb.StandardOutput()
                Application.DoEvents()
                output = readerStdOut.ReadLine()

                ' "message sent" is filtered out here because it also contains "message" and would
                ' otherwise be parsed as an incoming request.
                If output <> "" And Not output = "message sent" Then
                    If output.Contains("login successfully") Then
                        FbIn = True
                    ElseIf output.Contains("message") Then
                        Dim message = ""
                        Dim i As Integer = 0
                        a = output.Split(":")
                        ' Example: "x:  id42 message: hi there" splits into three parts. messtr
                        ' becomes "id42 " (a(1) from index 2 up to "message"), and the queue gets
                        ' "hi there||id42". Colons in the text produce more parts, which the loop
                        ' rejoins with spaces, so "...message: a:b" queues "a b||id42".
                        messtr = a(1).Substring(2, a(1).IndexOf("message") - 2)
                        If a.Length > 3 Then
                            For Each s As String In a
                                i += 1
                                If i > 2 Then
                                    message = message & " " & s
                                End If
                            Next
                            ArrayListRequestQueueInFb.Add(message.Trim & "||" & messtr.Trim)
                        Else
                            ArrayListRequestQueueInFb.Add(a(2).Trim & "||" & messtr.Trim)
                        End If

                    ElseIf output.Contains("logout") Then
                        Ping_runProcessFb.Dispose()
                        Ping_runProcessFb = Nothing
                        Ping_runStartInfoFb = Nothing
                        FbConnectIn = False
                    ElseIf output.Contains("failed") Or output.Contains("not-authorized") Then
                        MainForm.lblStatusFbIn.Text = "Loggin Failed"
                        FbLog = FbLog.Insert(0, "Error In Loggin Incoming Fb : " & output & vbNewLine)
                    End If
                End If
                Thread.Sleep(200)
            Catch ex As Exception
                FbLog = FbLog.Insert(0, "Error In Incoming fb Read " & ex.Message & vbNewLine)
            End Try
        End While
    End Sub
End Class
