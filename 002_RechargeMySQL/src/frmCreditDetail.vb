Public Class frmCreditDetail
    Inherits System.Windows.Forms.Form
End Class
