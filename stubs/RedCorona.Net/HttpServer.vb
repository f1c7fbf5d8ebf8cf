' Working replacement for the RedCorona.Net HTTP library (no registry serves it): only the members the program calls.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>A TCP listener on a port, listening once constructed.</summary>
Public Class Server
    Friend ReadOnly Listener As TcpListener

    Public Sub New(ByVal port As Integer)
        Listener = New TcpListener(IPAddress.Any, port)
        Listener.Start()
    End Sub

    Public Sub Close()
        Listener.Stop()
    End Sub
End Class

Public Class HttpRequest
End Class

Public Class HttpResponse
    Public Content As String = ""
End Class

''' <summary>Base of the program's handlers: handles nothing unless a handler overrides Process.</summary>
Public Class SubstitutingFileReader
    Public Overridable Function Process(ByVal server As HttpServer, ByVal request As HttpRequest, ByVal response As HttpResponse) As Boolean
        Return False
    End Function
End Class

''' <summary>Reads each HTTP request on its connection and answers with the first handler that takes it, or 404.</summary>
Public Class HttpServer
    Public ReadOnly Property Server As Server
    Public ReadOnly Property Handlers As New List(Of SubstitutingFileReader)

    Public Sub New(ByVal server As Server)
        Me.Server = server
        Dim t As New Thread(AddressOf AcceptLoop)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub AcceptLoop()
        Try
            Do
                Dim client As TcpClient = Server.Listener.AcceptTcpClient()
                ThreadPool.QueueUserWorkItem(Sub() Answer(client))
            Loop
        Catch ex As SocketException
            ' Close() stops the listener and ends this loop.
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Answer(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.UTF8)
            Dim length As Integer = 0
            If reader.ReadLine() Is Nothing Then Return
            Do
                Dim header As String = reader.ReadLine()
                If String.IsNullOrEmpty(header) Then Exit Do
                If header.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then length = CInt(Val(header.Substring(15)))
            Loop
            If length > 0 Then reader.ReadBlock(New Char(length - 1) {}, 0, length)
            Dim response As New HttpResponse
            Dim status As String = "404 Not Found"
            For Each handler As SubstitutingFileReader In Handlers.ToArray()
                If handler.Process(Me, New HttpRequest, response) Then
                    status = "200 OK"
                    Exit For
                End If
            Next
            Dim body As Byte() = Encoding.UTF8.GetBytes(If(response.Content, ""))
            Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(body, 0, body.Length)
        End Using
    End Sub
End Class
