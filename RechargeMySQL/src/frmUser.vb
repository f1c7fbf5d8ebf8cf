' A Windows Forms user screen that holds form-wide working variables and the references to its
' controls, and uses types from the MySQL client library. The constructor runs InitializeComponent
' before anything else, so every control field is set before any other code of the form runs.
' Dispose then releases the designer's components container before the base form tears down its
' window and child controls.
Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every name in each group takes the type written at the end of that group. So the three flags
    ''' are Boolean and start as False, and the seven counters are Integer and start as 0. As form
    ''' fields they keep their values between event handlers.
    ''' </summary>
    Dim flag, SrchFlag, AdvUserTrue As Boolean, pos, i, j, k, l, count, no As Integer
    ''' <summary>
    ''' All of these are String. VB array bounds are upper indexes, so a(26) holds 27 slots (0 to
    ''' 26) and fls(50) holds 51. files() has no size and stays Nothing until it is assigned or
    ''' ReDim'd. The scalar strings also start as Nothing, not as empty strings.
    ''' </summary>
    Dim files(), a(26), fls(50), context, s, query, expquery, str, filename, ext, GetBal, Queryparameter As String
    ''' <summary>
    ''' Nothing until a process is assigned.
    ''' </summary>
    Dim proc As Process
    ''' <summary>
    ''' Nothing until an adapter is created and assigned.
    ''' </summary>
    Dim da1 As MySqlDataAdapter

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every WithEvents control field
    ''' below is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not during finalization, when
        ' managed objects must not be touched. components can be Nothing when no designer
        ' component was added, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods marked Handles on these fields attach to whichever control is
    ''' currently assigned. Assigning a new control moves the handlers to it.
    ''' </summary>
    Friend WithEvents ChkApi As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkGtalk As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents lblWrong As System.Windows.Forms.Label
    Friend WithEvents txtPword As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panellbl As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnAdvanceSetting As System.Windows.Forms.Button
    Friend WithEvents pnlAdvanceSetting As System.Windows.Forms.Panel
    Friend WithEvents chkAdvDoAcc As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkAdvIsActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbadvAdmin As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdvCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdvUpdatetoAll As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbadvDis As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbadvDeal As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbadvUser As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents chkAdvSms As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkAdvApi As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkAdvGprs As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chkAdvGprsWeb As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents chkAdvMessenger As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents chkAdvJson As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label194 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents rdbTrue As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFalse As System.Windows.Forms.RadioButton
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents chkDMT As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Unlike the other text inputs here, this is a RichTextBox, so its Text can span several
    ''' lines.
    ''' </summary>
    Friend WithEvents txtAddress As System.Windows.Forms.RichTextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
End Class
