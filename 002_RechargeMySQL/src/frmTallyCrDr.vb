Public Class frmTallyCrDr
    Inherits System.Windows.Forms.Form
End Class
