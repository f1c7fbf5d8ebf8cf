Imports System.Net

''' <summary>A local HTTP listener for the tests: it records each request's path and query and answers with Reply.</summary>
Public Class TestHttpServer
    Implements IDisposable

    Private ReadOnly listener As New HttpListener
    Public ReadOnly Url As String
    Public Reply As String = "OK"
    ''' <summary>Answers with a Content-Length, so the client's connection stays open for its next request.</summary>
    Public KeepAlive As Boolean
    Public ReadOnly Requests As New Concurrent.ConcurrentQueue(Of String)

    Public Sub New()
        Url = "http://127.0.0.1:" & MainWindowTests.FreePort() & "/"
        listener.Prefixes.Add(Url)
        listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Serve()
        Try
            Do
                Dim context As HttpListenerContext = listener.GetContext()
                Requests.Enqueue(Uri.UnescapeDataString(context.Request.Url.PathAndQuery))
                Dim body As Byte() = Text.Encoding.UTF8.GetBytes(Reply)
                If KeepAlive Then context.Response.ContentLength64 = body.Length
                context.Response.OutputStream.Write(body, 0, body.Length)
                context.Response.Close()
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
