Public Class frmSetPassword

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If txtOldPword.Text = "" Then
            lblpword.Text = "Enter Your Old Password."
            Exit Sub
        End If
        If txtNewPword.Text = "" Then
            lblpword.Text = "Enter Your New Password."
            Exit Sub
        End If
        Dim s_pword As String = Application.CommonAppDataRegistry.GetValue("MasterPword")


        If txtOldPword.Text = s_pword Then
            lblpword.Text = ""
            Application.CommonAppDataRegistry.SetValue("MasterPword", txtNewPword.Text)
            Application.CommonAppDataRegistry.SetValue("PasswordChange", "True")
            MsgBox("Password Changed Successfully.")
        Else
            lblpword.Text = "Old Password is Wrong."
        End If


    End Sub

    Private Sub frmSetPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As Object = Application.CommonAppDataRegistry.GetValue("PasswordChange")
        If s = "False" Then
            lblChangePword.Visible = True
        Else
            lblChangePword.Visible = False
        End If

    End Sub

End Class
