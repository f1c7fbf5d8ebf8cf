' Toggles the form between the live and archived recharge tables: btnSwitch_Click flips
' SwitchFlag, stores the chosen table name in Switch, restyles the button and calls Enable to turn
' the action controls off or on.
Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        ' SwitchFlag False means the live table is selected, so this click moves to the archived
        ' one.
        If (SwitchFlag = False) Then
            btnSwitch.Text = "Switch to Live"
            btnSwitch.ForeColor = Color.Black
            Switch = "archived_rechargetable"
            ' While Switch names the archived table, the action buttons and SrchInbox stay
            ' disabled.
            Enable(False)
            SwitchFlag = True
        Else
            Enable(True)
            SwitchFlag = False
            btnSwitch.ForeColor = Color.Maroon
            Me.btnSwitch.Text = "Switch to Archived"
            Switch = "rechargetable"
        End If
    End Sub

    ''' <summary>
    ''' Gives every listed control the same Enabled value.
    ''' </summary>
    Private Sub Enable(ByVal enable As Boolean)
        deletetool.Enabled = enable
        btnPending.Enabled = enable
        btnSuc.Enabled = enable
        btnFail.Enabled = enable
        btnInProcess.Enabled = enable
        btnInpToTimeout.Enabled = enable
        btnReProcess.Enabled = enable
        btnResendFail.Enabled = enable
        btnOnlyStatusChange.Enabled = enable
        btnSyn.Enabled = enable
        btnAuto4.Enabled = enable
        btnAuto5.Enabled = enable
        btnAuto6.Enabled = enable
        btnStoFwithNotify.Enabled = enable
        btnFtoSwithNotify.Enabled = enable
        btnStoFwithOutNotify.Enabled = enable
        btnFtoSwithOutNotify.Enabled = enable
        SrchInbox.Enabled = enable
    End Sub
End Class
