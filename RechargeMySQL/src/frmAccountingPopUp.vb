''' <summary>
''' Acts as a menu window: each of three buttons creates a fresh instance of a cross-check or
''' balance-tally form, stores it in a shared variable and shows it without blocking, while the
''' fourth button closes this window.
''' </summary>
Public Class frmAccountingPopUp

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ObjCreditCrossCheck = New frmCrossCreditCheck
        ObjCreditCrossCheck.Show()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ObjPaymentCrossCheck = New frmPaymentCrossCheck
        ObjPaymentCrossCheck.Show()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ObjViewAdminBal = New frmBalanceTallyiVew
        ObjViewAdminBal.Show()

    End Sub
End Class
