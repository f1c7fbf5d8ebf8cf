''' <summary>Starts and stops one channel (ObjThreadStart(i)).</summary>
Public Class ThreadStartClass
End Class
