''' <summary>The DebitDetail rows of the user that frmUserSearch put in sqlWelmevia: frmCreditDetail on the other ledger.</summary>
Public Class frmDebitDetail
    Inherits frmCreditDetail

    Protected Overrides ReadOnly Property Ledger As String
        Get
            Return "DebitDetail"
        End Get
    End Property
End Class
