' Replacement for the agsXMPP client library (no registry serves it): only the members the program calls.
Public Class XmppClientConnection
    Public Property Server As String = ""
End Class

Namespace protocol.client
    Public Class Message
    End Class
End Namespace
