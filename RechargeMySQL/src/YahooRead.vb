Imports System.Threading

''' <summary>
''' The reader of the Yahoo In account, as FbRead is for Facebook: it starts the chat bridge and reads its lines
''' (YahooReadOut's format): the login sets YahooIn, incoming messages go to ArrayListRequestQueueIn.
''' </summary>
Public Class YahooRead
    Dim readerStdOut As System.IO.StreamReader
    Dim output As String
    Dim a(25) As String
    Dim messtr As String

    ''' <summary>
    ''' Starts java with s as its arguments and redirects stdin and stdout, so ReadMessage and
    ''' YahooWrite can both use the shared Ping_runProcess. If s contains no double quote,
    ''' Substring(0, -1) throws and only the error is logged.
    ''' </summary>
    Public Sub New(ByVal s As String)
        Try
            Ping_runStartInfo.FileName = "java"
            Ping_runStartInfo.UseShellExecute = False
            Ping_runStartInfo.CreateNoWindow = True
            Ping_runStartInfo.Arguments = s
            Ping_runStartInfo.RedirectStandardOutput = True
            Ping_runStartInfo.RedirectStandardInput = True
            Ping_runProcess.EnableRaisingEvents = True
            Ping_runProcess.StartInfo = Ping_runStartInfo
            Ping_runProcess.Start()
            YahooLog = YahooLog.Insert(0, s.Substring(0, s.LastIndexOf("""")) & """" & vbNewLine)
            Thread.Sleep(100)
        Catch ex As Exception
            YahooLog = YahooLog.Insert(0, "Yahoo Loggin Error While starting Java in YahooRead Class" & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Reads one line per pass, blocking in ReadLine until the process writes. End of stream
    ''' (Nothing) clears YahooConnectIn.
    ''' </summary>
    Public Sub ReadMessage()
        Do While YahooConnectIn
            Try
                readerStdOut = Ping_runProcess.StandardOutput
                output = readerStdOut.ReadLine
                If output Is Nothing Then
                    YahooConnectIn = False
                ElseIf output.Contains("Connected") Then
                    YahooIn = True
                ElseIf output.Contains("message") Then
                    ' Example: "message x bob hello" gives a(2) = "bob". Substring(9) gives " bob
                    ' hello", Replace leaves "  hello", and Trim gives "hello", so "bob||hello" is
                    ' queued.
                    a = output.Split(" ")
                    ' Every occurrence of a(2) in the text is removed. Fewer than three tokens
                    ' throws, and the exception is logged.
                    messtr = Trim(output.Substring(9).Replace(a(2), ""))
                    ArrayListRequestQueueIn.Add(a(2) & "||" & messtr)
                ElseIf output.Contains("Logout") Then
                    YahooIn = False
                    YahooConnectIn = False
                ElseIf output.Contains("Login Failed") Or output.Contains("not-authorized") Or output.Contains("Invalid username") Then
                    YahooIn = False
                    YahooConnectIn = False
                    YahooLog = YahooLog.Insert(0, "Error In Loggin Incoming Yahoo : " & output & vbNewLine)
                End If
            Catch ex As Exception
                ' The loop keeps running after logging. New log entries go to the front of
                ' YahooLog.
                YahooLog = YahooLog.Insert(0, "Error In Incoming Yahoo Read " & ex.Message & vbNewLine)
            End Try
        Loop
    End Sub
End Class
