''' <summary>Holds the licence control and the demo button; Dialog1 and Dialog2 create it and never show it.</summary>
Public Class Dialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents AxActiveLock1 As New AxActiveLock.AxActiveLock
    Friend WithEvents cmddemo As New System.Windows.Forms.Button

    Public Sub New()
        cmddemo.Text = "Demo"
        Controls.Add(AxActiveLock1)
        Controls.Add(cmddemo)
    End Sub
End Class
