' Switches the user form between a locked state and an editable state by setting the Enabled flag
' on its input controls and command buttons. EnableText applies one value to each listed field,
' check box and combo box, while EnableButton splits the buttons into two groups that are never
' enabled together.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Partial Public Class frmUser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These text boxes are declared WithEvents here, so handlers can bind to them with Handles,
    ''' and EnableText toggles each of them.
    ''' </summary>
    Private WithEvents txtNtAllwdSer As System.Windows.Forms.TextBox
    Private WithEvents txtAdvLimit As System.Windows.Forms.TextBox
    Private WithEvents txtAdvBalCap As System.Windows.Forms.TextBox
    Private WithEvents txtAdvFailAttempt As System.Windows.Forms.TextBox
    Private WithEvents txtDmtBalance As System.Windows.Forms.TextBox
    Private WithEvents txtDmt_Bal_Cap As System.Windows.Forms.TextBox
    Private WithEvents txtCompany As System.Windows.Forms.TextBox
    Private WithEvents txtPan As System.Windows.Forms.TextBox
    Private WithEvents txtAadhar As System.Windows.Forms.TextBox
    Private WithEvents txtGst As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The flag is copied unchanged to every listed control, so False locks all of them at once.
    ''' </summary>
    Sub EnableText(ByVal enable As Boolean)
        txtuser.Enabled = enable
        txtmobile.Enabled = enable
        txtpass.Enabled = enable
        txtpin.Enabled = enable
        txtcity.Enabled = enable
        txtemail.Enabled = enable
        txtlimit.Enabled = enable
        txtFailAttempt.Enabled = enable
        cmbTypeName.Enabled = enable
        cmbParent.Enabled = enable
        txtBalanceCap.Enabled = enable
        txtbalance.Enabled = enable
        txtAllwdSer.Enabled = enable
        txtAltMobNo.Enabled = enable
        chkDoAccnt.Enabled = enable
        chkIsActive.Enabled = enable
        ChkSms.Enabled = enable
        ChkGprsApp.Enabled = enable
        ChkGprsWeb.Enabled = enable
        ChkJsonWeb.Enabled = enable
        ChkApi.Enabled = enable
        chkGtalk.Enabled = enable
        txtNtAllwdSer.Enabled = enable
        txtDmtBalance.Enabled = enable
        txtDmt_Bal_Cap.Enabled = enable
        chkDMT.Enabled = enable
        txtAddress.Enabled = enable
        txtAadhar.Enabled = enable
        txtPan.Enabled = enable
        txtGst.Enabled = enable
        txtCompany.Enabled = enable
    End Sub

    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        ' Save and Cancel take the inverse: EnableButton(False) disables Add, Edit and Delete but
        ' enables Save and Cancel.
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
End Class
