Imports System.Net
Imports System.Net.Sockets

''' <summary>frmHttp: the JSON listener's Start and Stop.</summary>
Public Class HttpTests
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub StartListensOnTheSavedPortAnswersARequestAndStopFreesThePort()
        Dim port As Integer = MainWindowTests.FreePort()
        Dim screen As New frmHttp
        screen.Show()
        screen.txtport.Text = CStr(port)
        screen.cmdstart.PerformClick()
        ' Start stores the port it listens on in portsetting, in the row named Port2.
        Assert.Equal(CStr(port), CStr(Scalar("select httpport from portsetting where portname='Port2'")))
        Dim answer As String
        Try
            Using client As New WebClient
                client.DownloadString("http://127.0.0.1:" & port & "/?mobile=1")
            End Using
            answer = "200"
        Catch ex As WebException
            ' WebClient raises non-2xx answers as a WebException, and the status code is read from
            ' its response. A request carrying only mobile is expected to get 404.
            answer = CInt(CType(ex.Response, HttpWebResponse).StatusCode).ToString()
        End Try
        Assert.Equal("404", answer)
        screen.cmdstop.PerformClick()
        ' After Stop nothing listens on the port, so connecting is refused with a SocketException.
        Assert.Throws(Of SocketException)(Sub() Call New TcpClient().Connect(IPAddress.Loopback, port))
        screen.Close()
    End Sub

    <Fact>
    Public Sub APortInUseIsReportedNotACrash()
        ' Port 0 lets the system pick a free port, and this listener keeps it busy so frmHttp's
        ' start cannot bind it.
        Dim busy As New TcpListener(IPAddress.Any, 0)
        busy.Start()
        http1 = Nothing
        Dim screen As New frmHttp
        screen.Show()
        screen.txtport.Text = CStr(CType(busy.LocalEndpoint, IPEndPoint).Port)
        screen.cmdstart.PerformClick()
        ' A failed bind leaves the Start button enabled and writes an entry to ErrorLogTab instead
        ' of throwing out of the click.
        Assert.True(screen.cmdstart.Enabled)
        Assert.Contains("Port Start in frmHttp", ErrorLogTab)
        busy.Stop()
        screen.Close()
    End Sub
End Class
