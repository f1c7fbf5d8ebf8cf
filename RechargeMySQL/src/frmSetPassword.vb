Public Class frmSetPassword

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Both fields must be filled in before the registry is read; an empty field shows a prompt
        ' in lblpword and stops.
        If txtOldPword.Text = "" Then
            lblpword.Text = "Enter Your Old Password."
            Exit Sub
        End If
        If txtNewPword.Text = "" Then
            lblpword.Text = "Enter Your New Password."
            Exit Sub
        End If
        ' The stored MasterPword value is read from the application's common app-data registry key
        ' and compared as plain text with the old password entered.
        Using reg As Microsoft.Win32.RegistryKey = Application.CommonAppDataRegistry
        Dim s_pword As String = reg.GetValue("MasterPword")


        If txtOldPword.Text = s_pword Then
            lblpword.Text = ""
            reg.SetValue("MasterPword", txtNewPword.Text)
            ' Setting PasswordChange to "True" hides lblChangePword the next time this form loads.
            reg.SetValue("PasswordChange", "True")
            MsgBox("Password Changed Successfully.")
        Else
            lblpword.Text = "Old Password is Wrong."
        End If
        End Using


    End Sub

    Private Sub frmSetPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As Object
        Using reg As Microsoft.Win32.RegistryKey = Application.CommonAppDataRegistry
            s = reg.GetValue("PasswordChange")
        End Using
        ' Only the exact text "False" shows the notice; a missing value or any other text hides
        ' it.
        If s = "False" Then
            lblChangePword.Visible = True
        Else
            lblChangePword.Visible = False
        End If

    End Sub

End Class
