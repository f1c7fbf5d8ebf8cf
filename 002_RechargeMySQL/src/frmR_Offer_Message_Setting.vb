Public Class frmR_Offer_Message_Setting
    Inherits System.Windows.Forms.Form
End Class
