' Stand-in for the licence ActiveX control (the vendor's control can't be had here). It always refuses:
' Register never registers and Reset clears nothing that would register.
Imports System.Security.Cryptography
Imports System.Text

Public Class AxActiveLock
    Inherits System.Windows.Forms.Control

    Public Property SoftwareName As String = ""
    Public Property SoftwarePassword As String = ""

    ''' <summary>A code derived from this machine: the hex MD5 of its name and user.</summary>
    Public ReadOnly Property SoftwareCode As String
        Get
            Using md5 As MD5 = MD5.Create()
                Dim hash As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName & "|" & Environment.UserName))
                Return BitConverter.ToString(hash).Replace("-", "")
            End Using
        End Get
    End Property

    ''' <summary>Never registers: no key is accepted.</summary>
    Public Sub Register(ByVal libKey As String)
    End Sub

    Public Sub Reset()
    End Sub
End Class
