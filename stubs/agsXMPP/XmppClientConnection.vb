' Replacement for the agsXMPP client library (no registry serves it): only the members the program calls. It speaks
' XMPP over plain TCP: stream, SASL PLAIN, resource binding, session, presence and chat messages.
Imports System.IO
Imports System.Net.Sockets
Imports System.Security
Imports System.Text
Imports System.Threading

Public Class XmppClientConnection
    ''' <summary>The account's domain.</summary>
    Public Property Server As String = ""
    ''' <summary>The host to dial, when it is not the domain.</summary>
    Public Property ConnectServer As String = ""
    Public Property Port As Integer = 5222
    Public Property Username As String = ""
    Public Property Password As String = ""
    Public Property Resource As String = "RechargeMySQL"
    Public ReadOnly Property Authenticated As Boolean
        Get
            Return loggedIn
        End Get
    End Property

    Public Event OnLogin(ByVal sender As Object)
    Public Event OnAuthError(ByVal sender As Object, ByVal reason As String)
    Public Event OnClose(ByVal sender As Object)

    Private client As TcpClient
    Private stream As NetworkStream
    Private ReadOnly received As New StringBuilder
    Private ReadOnly writeLock As New Object
    Private loggedIn As Boolean

    ''' <summary>Connects and logs in on a thread of its own; OnLogin or OnAuthError tells how it went.</summary>
    Public Sub Open()
        Dim t As New Thread(AddressOf Login)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Login()
        Try
            client = New TcpClient(If(ConnectServer = "", Server, ConnectServer), Port)
            stream = client.GetStream()
            stream.ReadTimeout = 15000
            Dim features As String = OpenStream()
            If Not features.Contains(">PLAIN<") Then Throw New IOException("the server offers no PLAIN login")
            Dim credentials As String = Convert.ToBase64String(Encoding.UTF8.GetBytes(vbNullChar & Username & vbNullChar & Password))
            Write("<auth xmlns='urn:ietf:params:xml:ns:xmpp-sasl' mechanism='PLAIN'>" & credentials & "</auth>")
            If ReadUntil("<success", "<failure").Contains("<failure") Then Throw New IOException("not authorized")
            features = OpenStream()
            Write("<iq type='set' id='bind_1'><bind xmlns='urn:ietf:params:xml:ns:xmpp-bind'><resource>" & SecurityElement.Escape(Resource) & "</resource></bind></iq>")
            If ReadUntil("</iq>", "/>").Contains("type='error'") Then Throw New IOException("resource binding refused")
            If features.Contains("xmpp-session") Then
                Write("<iq type='set' id='sess_1'><session xmlns='urn:ietf:params:xml:ns:xmpp-session'/></iq>")
                ReadUntil("</iq>", "/>")
            End If
            Write("<presence/>")
            loggedIn = True
            stream.ReadTimeout = Timeout.Infinite
            RaiseEvent OnLogin(Me)
        Catch ex As Exception
            Close()
            ' Every failure in the login is reported through OnAuthError with the exception's
            ' text, a refused connection or timeout included. agsXMPP itself reports socket errors
            ' through its error events and gives OnAuthError the server's element.
            RaiseEvent OnAuthError(Me, ex.Message)
            Return
        End Try
        ' Reads until the server ends the stream or the connection drops.
        Try
            Dim buffer(4095) As Byte
            ' Everything the server sends after login is read and dropped. agsXMPP parses incoming
            ' stanzas and raises events such as OnMessage.
            Do While stream.Read(buffer, 0, buffer.Length) > 0
            Loop
        Catch ex As Exception
        End Try
        If loggedIn Then
            loggedIn = False
            RaiseEvent OnClose(Me)
        End If
    End Sub

    Private Function OpenStream() As String
        Write("<?xml version='1.0'?><stream:stream to='" & SecurityElement.Escape(Server) & "' xmlns='jabber:client' xmlns:stream='http://etherx.jabber.org/streams' version='1.0'>")
        Return ReadUntil("</stream:features>")
    End Function

    ''' <summary>Reads until one of the markers has arrived; returns what arrived and clears it.</summary>
    Private Function ReadUntil(ByVal ParamArray markers As String()) As String
        Dim buffer(4095) As Byte
        Do Until markers.Any(Function(m) received.ToString().Contains(m))
            Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
            If n = 0 Then Throw New IOException("the server closed the stream")
            received.Append(Encoding.UTF8.GetString(buffer, 0, n))
        Loop
        Dim text As String = received.ToString()
        received.Clear()
        Return text
    End Function

    Private Sub Write(ByVal xml As String)
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(xml)
        SyncLock writeLock
            stream.Write(bytes, 0, bytes.Length)
        End SyncLock
    End Sub

    Public Sub Send(ByVal msg As protocol.client.Message)
        Write("<message to='" & SecurityElement.Escape(msg.To) & "' type='chat'><body>" & SecurityElement.Escape(msg.Body) & "</body></message>")
    End Sub

    Public Sub Close()
        Dim wasIn As Boolean = loggedIn
        loggedIn = False
        Try
            If wasIn Then Write("</stream:stream>")
        Catch ex As Exception
        End Try
        If client IsNot Nothing Then client.Close()
    End Sub
End Class

Namespace protocol.client
    ''' <summary>A chat message to an address.</summary>
    Public Class Message
        Public Property [To] As String
        Public Property Body As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal [to] As String, ByVal body As String)
            Me.To = [to]
            Me.Body = body
        End Sub
    End Class
End Namespace
