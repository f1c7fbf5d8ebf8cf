''' <summary>The client's details that registration and the settings uploads read: client code (CC) and name (CName).</summary>
Public Class frmAboutUs1
    Private Sub frmAboutUs1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These come from the machine-wide common application data key; a missing value comes back
        ' as Nothing, which leaves the box empty.
        txtCC.Text = CStr(Application.CommonAppDataRegistry.GetValue("CC"))
        txtCName.Text = CStr(Application.CommonAppDataRegistry.GetValue("CName"))
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Or checks both sides; either blank field stops the save, and the trimmed values are what
        ' get stored.
        If txtCC.Text.Trim = "" Or txtCName.Text.Trim = "" Then
            MsgBox("Enter Client Code and Client Name.")
            Exit Sub
        End If
        Application.CommonAppDataRegistry.SetValue("CC", txtCC.Text.Trim)
        Application.CommonAppDataRegistry.SetValue("CName", txtCName.Text.Trim)
        MsgBox("Record Saved")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
