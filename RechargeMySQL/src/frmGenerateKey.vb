Imports System.Web
Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' Gates MD5 key generation behind a master password kept in the common application-data registry,
''' and remembers the last generated key there.
''' </summary>
Public Class frmGenerateKey
    Dim pass As String
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        txtSystemKey.Text = getMD5Hash(txtKey.Text)
    End Sub

    ''' <summary>
    ''' Hashes the ASCII bytes of the input with MD5 and returns lowercase hex, so any input gives
    ''' 32 characters.
    ''' </summary>
    Public Shared Function getMD5Hash(ByVal strToHash As String) As String
        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)
        bytesToHash = md5Obj.ComputeHash(bytesToHash)
        Dim strResult As String = ""
        For Each b As Byte In bytesToHash
            ' "x2" pads each byte to two digits, for example 10 becomes "0a".
            strResult += b.ToString("x2")
        Next
        ' The result is saved under SecurityKey and read back into getSecurityKey, which Load uses
        ' to prefill the box.
        Application.CommonAppDataRegistry.SetValue("SecurityKey", strResult)
        getSecurityKey = Application.CommonAppDataRegistry.GetValue("SecurityKey")
        Return strResult
    End Function

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        pass = ""
        pass = Application.CommonAppDataRegistry.GetValue("MasterPword")
        ' Only a match unlocks the controls that Load disabled.
        If pass = txtPword.Text Then
            Panel1.Visible = False
            Panellbl.Visible = False
            btnGenerate.Enabled = True
            txtKey.Enabled = True
            txtSystemKey.Enabled = True
        Else
            lblWrong.Text = "Wrong Password"
        End If
    End Sub

    Private Sub frmGenerateKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IsPasswordChanged = Application.CommonAppDataRegistry.GetValue("PasswordChange")
        ' The notice panel appears only when PasswordChange holds the text "False".
        If IsPasswordChanged = "False" Then
            Panellbl.Visible = True
        Else
            Panellbl.Visible = False
        End If
        Panel1.Show()
        btnGenerate.Enabled = False
        txtKey.Enabled = False
        txtSystemKey.Enabled = False
        ' Shows the last stored key, even before the password is entered.
        If Not getSecurityKey = "" Then
            txtSystemKey.Text = getSecurityKey
        End If
    End Sub
End Class
