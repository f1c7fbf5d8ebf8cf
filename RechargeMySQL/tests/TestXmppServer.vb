Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>A local XMPP server for the tests on port 5222: one client, SASL PLAIN against one password, binding, and the chat messages it was sent.</summary>
Public Class TestXmppServer
    Implements IDisposable

    ''' <summary>
    ''' The port is fixed, so Start throws a SocketException when loopback 5222 is already taken,
    ''' and Port always reads back 5222.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 5222)
    Private ReadOnly password As String
    ''' <summary>
    ''' The server thread fills this queue and the tests read it from their own thread, so it must
    ''' be a concurrent queue. Each entry is one whole message element as it arrived.
    ''' </summary>
    Public ReadOnly Messages As New Concurrent.ConcurrentQueue(Of String)
    Public ReadOnly Port As Integer

    Public Sub New(ByVal password As String)
        Me.password = password
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        ' The thread runs in the background, so the constructor returns as soon as the listener is
        ' up, and a Serve still blocked in AcceptTcpClient does not keep the test process alive.
        Dim t As New Threading.Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Serve()
        Try
            ' Only one connection is ever accepted. Any exception ends Serve silently, including
            ' the one raised when Dispose stops the listener during the accept, or bad base64 in
            ' an auth.
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim pending As String = "", authed As Boolean = False
                Dim buffer(4095) As Byte
                ' The pattern is anchored at the start: an optional XML declaration, then one
                ' stanza. Group 3 is the auth payload and group 4 the iq id. Text that begins with
                ' anything else never matches, so it stays in pending and blocks every later
                ' stanza.
                Dim request As New Regex("^(<\?xml[^>]*\?>)?(<stream:stream[^>]*>|<auth[^>]*>([^<]*)</auth>|<iq[^>]*id='([^']*)'.*?</iq>|<presence/>|<message.*?</message>|</stream:stream>)", RegexOptions.Singleline)
                Do
                    Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
                    If n = 0 Then Exit Do
                    pending &= Encoding.UTF8.GetString(buffer, 0, n)
                    Dim m As Match = request.Match(pending)
                    Do While m.Success
                        Dim answer As String = ""
                        Dim stanza As String = m.Groups(2).Value
                        If stanza.StartsWith("<stream:stream") Then
                            answer = "<?xml version='1.0'?><stream:stream xmlns='jabber:client' xmlns:stream='http://etherx.jabber.org/streams' id='t1' from='localhost' version='1.0'><stream:features>" &
                                If(authed, "<bind xmlns='urn:ietf:params:xml:ns:xmpp-bind'/>", "<mechanisms xmlns='urn:ietf:params:xml:ns:xmpp-sasl'><mechanism>PLAIN</mechanism></mechanisms>") & "</stream:features>"
                        ElseIf stanza.StartsWith("<auth") Then
                            ' A PLAIN payload is authzid NUL user NUL password, so only its ending
                            ' is checked. With password pw, the payload \0bob\0pw logs in whatever
                            ' the user.
                            authed = Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(3).Value)).EndsWith(vbNullChar & password)
                            answer = If(authed, "<success xmlns='urn:ietf:params:xml:ns:xmpp-sasl'/>", "<failure xmlns='urn:ietf:params:xml:ns:xmpp-sasl'><not-authorized/></failure>")
                        ElseIf stanza.StartsWith("<iq") Then
                            answer = "<iq type='result' id='" & m.Groups(4).Value & "'/>"
                        ElseIf stanza.StartsWith("<message") Then
                            Messages.Enqueue(stanza)
                        End If
                        If answer <> "" Then stream.Write(Encoding.UTF8.GetBytes(answer), 0, Encoding.UTF8.GetByteCount(answer))
                        ' This drops the matched text, declaration included. Presence and the
                        ' closing stream tag are consumed without an answer.
                        pending = pending.Substring(m.Length)
                        m = request.Match(pending)
                    Loop
                Loop
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class
