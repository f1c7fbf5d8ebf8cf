''' <summary>The licence dialogs (the licence control stand-in always refuses), About Us, the admin password and the security key.</summary>
Public Class LicenceTests
    Public Sub New()
        TestDb.Start()
    End Sub

    ''' <summary>
    ''' Reads a value from the application's common app-data registry key and returns it as a
    ''' string.
    ''' </summary>
    Private Shared Function Registry(ByVal key As String) As String
        Return CStr(Application.CommonAppDataRegistry.GetValue(key))
    End Function

    Private Shared Sub Register(ByVal name As String, ByVal key As String)
        Dim dialog As New Dialog1
        dialog.Show()
        ' The dialog is expected to show a software code as soon as it opens, before registration
        ' is tried.
        Assert.NotEqual("", dialog.txtsoftcode.Text)
        dialog.txtuser.Text = name
        dialog.txtlibkey.Text = key
        dialog.cmdregister.PerformClick()
        dialog.Hide()
    End Sub

    <Fact>
    Public Sub RegisterIsRefusedWithoutAndWithTheClientCode()
        ' Removing CC (with throwOnMissing False, so a missing value is fine) makes Register hit
        ' the About Us check first.
        Application.CommonAppDataRegistry.DeleteValue("CC", False)
        Messages.Clear()
        Register("Shop One", "ABCD-1234")
        ' Single requires exactly one message, and RegistrationSuccesfull stays "False".
        Assert.Equal("Fill About Us Detail First...", Messages.Single())
        Assert.Equal("False", Registry("RegistrationSuccesfull"))

        Dim about As New frmAboutUs1
        about.Show()
        about.txtCC.Text = "CC100"
        about.txtCName.Text = "Shop One"
        about.btnSave.PerformClick()
        about.Close()
        Assert.Equal("CC100", Registry("CC"))
        Assert.Equal("Shop One", Registry("CName"))

        Messages.Clear()
        Register("Shop One", "ABCD-1234")
        ' Once About Us is saved, Register shows no message but RegistrationSuccesfull is still
        ' "False", because the key is refused.
        Assert.Empty(Messages)
        Assert.Equal("False", Registry("RegistrationSuccesfull"))
    End Sub

    <Fact>
    Public Sub UnregisterShowsItsUnregistrationCode()
        Dim dialog As New Dialog2
        dialog.Show()
        dialog.cmdunregister.PerformClick()
        ' The unregistration code is the first 8 characters of modMD5.MD5AA1Hash applied to the
        ' software code followed by "unregister".
        Assert.Equal(modMD5.MD5AA1Hash(Dia.AxActiveLock1.SoftwareCode & "unregister").Substring(0, 8), dialog.txtunregcode.Text)
        dialog.Close()
    End Sub

    <Fact>
    Public Sub TheAdminPasswordChangesOnlyWithTheOldOne()
        Application.CommonAppDataRegistry.SetValue("MasterPword", "demo123")
        Dim screen As New frmSetPassword
        screen.Show()
        screen.txtOldPword.Text = "wrong"
        screen.txtNewPword.Text = "new-pass"
        screen.btnSave.PerformClick()
        ' A wrong old password sets the label and leaves MasterPword unchanged. The correct one
        ' stores the new password and sets PasswordChange to "True".
        Assert.Equal("Old Password is Wrong.", screen.lblpword.Text)
        Assert.Equal("demo123", Registry("MasterPword"))
        screen.txtOldPword.Text = "demo123"
        screen.btnSave.PerformClick()
        Assert.Equal("new-pass", Registry("MasterPword"))
        Assert.Equal("True", Registry("PasswordChange"))
        screen.Close()
    End Sub

    <Fact>
    Public Sub TheSecurityKeyIsGeneratedAfterTheMasterPassword()
        Application.CommonAppDataRegistry.SetValue("MasterPword", "master1")
        Dim screen As New frmGenerateKey
        screen.Show()
        screen.txtPword.Text = "wrong"
        screen.btnEnter.PerformClick()
        Assert.Equal("Wrong Password", screen.lblWrong.Text)
        ' Generate stays disabled after a wrong master password and is used only after the right
        ' one is entered.
        Assert.False(screen.btnGenerate.Enabled)
        screen.txtPword.Text = "master1"
        screen.btnEnter.PerformClick()
        screen.txtKey.Text = "shop-key"
        screen.btnGenerate.PerformClick()
        ' The system key is the lower-case hex MD5 of the key's ASCII bytes, 32 characters with
        ' the dashes removed. It is also stored as SecurityKey.
        Assert.Equal(BitConverter.ToString(Security.Cryptography.MD5.Create().ComputeHash(Text.Encoding.ASCII.GetBytes("shop-key"))).Replace("-", "").ToLower(), screen.txtSystemKey.Text)
        Assert.Equal(screen.txtSystemKey.Text, Registry("SecurityKey"))
        screen.Close()
    End Sub
End Class
