Public Class frmDebitDetail
    Inherits System.Windows.Forms.Form
End Class
