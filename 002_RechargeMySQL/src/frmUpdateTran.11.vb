Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    Sub DynamicDisplay(ByVal chnl As String, ByVal n As String)
    End Sub
End Class
