<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUssdSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.lblcount = New System.Windows.Forms.Label
        Me.cmdsave = New System.Windows.Forms.Button
        Me.cmddelete = New System.Windows.Forms.Button
        Me.cmdedit = New System.Windows.Forms.Button
        Me.cmdadd = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.dgsms = New System.Windows.Forms.DataGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbapptype = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbsimapp = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtsmsformat = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtsmsfrom = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPause = New System.Windows.Forms.TextBox
        Me.cmbSettingName = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PanelWalkinPwd = New System.Windows.Forms.Panel
        Me.btnWalkInClose = New System.Windows.Forms.Button
        Me.btnWalkInEnter = New System.Windows.Forms.Button
        Me.lblWalkInWrong = New System.Windows.Forms.Label
        Me.txtWalkInPword = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbSettingName1 = New System.Windows.Forms.ComboBox
        Me.cmbCircle = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.btncancelPanel = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbapptype1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbsimapp1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnDwnld = New System.Windows.Forms.Button
        Me.btnUpload = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dgvSetting = New System.Windows.Forms.DataGridView
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cir = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.simapp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.type = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sender = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pause = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.stk = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmbSettingName2 = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnDownlaodSetting = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnCancelDownload = New System.Windows.Forms.Button
        Me.cmbapptype2 = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbsimapp2 = New System.Windows.Forms.ComboBox
        Me.btnDwn = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        CType(Me.dgsms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelWalkinPwd.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(268, 70)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(193, 15)
        Me.Label10.TabIndex = 176
        Me.Label10.Text = "(Use <mobileno>,<amt>,<pinno>)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(569, 106)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdcancel.TabIndex = 167
        Me.cmdcancel.Text = "Cancel"
        '
        'lblcount
        '
        Me.lblcount.AutoSize = True
        Me.lblcount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcount.Location = New System.Drawing.Point(463, 169)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 13)
        Me.lblcount.TabIndex = 173
        Me.lblcount.Text = "<>"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(648, 34)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(70, 25)
        Me.cmdsave.TabIndex = 165
        Me.cmdsave.Text = "Save"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(569, 65)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(70, 25)
        Me.cmddelete.TabIndex = 166
        Me.cmddelete.Text = "Delete"
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(567, 5)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(70, 25)
        Me.cmdedit.TabIndex = 164
        Me.cmdedit.Text = "Edit"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(484, 31)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(70, 25)
        Me.cmdadd.TabIndex = 163
        Me.cmdadd.Text = "Add"
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(343, 455)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(70, 25)
        Me.cmdclose.TabIndex = 169
        Me.cmdclose.Text = "Close"
        '
        'dgsms
        '
        Me.dgsms.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dgsms.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgsms.DataMember = ""
        Me.dgsms.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgsms.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgsms.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgsms.Location = New System.Drawing.Point(10, 221)
        Me.dgsms.Name = "dgsms"
        Me.dgsms.PreferredColumnWidth = 95
        Me.dgsms.ReadOnly = True
        Me.dgsms.RowHeaderWidth = 20
        Me.dgsms.Size = New System.Drawing.Size(725, 220)
        Me.dgsms.TabIndex = 168
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(49, 100)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 14)
        Me.Label1.TabIndex = 172
        Me.Label1.Text = "SMS Format :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbapptype
        '
        Me.cmbapptype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbapptype.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbapptype.FormattingEnabled = True
        Me.cmbapptype.Items.AddRange(New Object() {"BP", "DTH", "PP", "RR", "STV", "BAL"})
        Me.cmbapptype.Location = New System.Drawing.Point(122, 66)
        Me.cmbapptype.Name = "cmbapptype"
        Me.cmbapptype.Size = New System.Drawing.Size(138, 21)
        Me.cmbapptype.TabIndex = 159
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(28, 69)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 14)
        Me.Label4.TabIndex = 171
        Me.Label4.Text = "Application Type :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbsimapp
        '
        Me.cmbsimapp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbsimapp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbsimapp.FormattingEnabled = True
        Me.cmbsimapp.Location = New System.Drawing.Point(122, 35)
        Me.cmbsimapp.Name = "cmbsimapp"
        Me.cmbsimapp.Size = New System.Drawing.Size(138, 21)
        Me.cmbsimapp.TabIndex = 158
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(30, 39)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 14)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "Ussd Application :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtsmsformat
        '
        Me.txtsmsformat.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsmsformat.Location = New System.Drawing.Point(122, 96)
        Me.txtsmsformat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtsmsformat.Name = "txtsmsformat"
        Me.txtsmsformat.Size = New System.Drawing.Size(258, 21)
        Me.txtsmsformat.TabIndex = 160
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(57, 155)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 14)
        Me.Label9.TabIndex = 175
        Me.Label9.Text = "SMS From :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtsmsfrom
        '
        Me.txtsmsfrom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsmsfrom.Location = New System.Drawing.Point(122, 152)
        Me.txtsmsfrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtsmsfrom.Name = "txtsmsfrom"
        Me.txtsmsfrom.Size = New System.Drawing.Size(138, 21)
        Me.txtsmsfrom.TabIndex = 162
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(76, 126)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 14)
        Me.Label8.TabIndex = 178
        Me.Label8.Text = "Pause :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPause
        '
        Me.txtPause.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPause.Location = New System.Drawing.Point(122, 123)
        Me.txtPause.Name = "txtPause"
        Me.txtPause.Size = New System.Drawing.Size(258, 21)
        Me.txtPause.TabIndex = 177
        '
        'cmbSettingName
        '
        Me.cmbSettingName.FormattingEnabled = True
        Me.cmbSettingName.Location = New System.Drawing.Point(122, 5)
        Me.cmbSettingName.Name = "cmbSettingName"
        Me.cmbSettingName.Size = New System.Drawing.Size(138, 22)
        Me.cmbSettingName.TabIndex = 180
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(43, 9)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 14)
        Me.Label5.TabIndex = 179
        Me.Label5.Text = "Setting Name :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelWalkinPwd
        '
        Me.PanelWalkinPwd.BackColor = System.Drawing.Color.Gray
        Me.PanelWalkinPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelWalkinPwd.Controls.Add(Me.btnWalkInClose)
        Me.PanelWalkinPwd.Controls.Add(Me.btnWalkInEnter)
        Me.PanelWalkinPwd.Controls.Add(Me.lblWalkInWrong)
        Me.PanelWalkinPwd.Controls.Add(Me.txtWalkInPword)
        Me.PanelWalkinPwd.Controls.Add(Me.Label72)
        Me.PanelWalkinPwd.Location = New System.Drawing.Point(94, 42)
        Me.PanelWalkinPwd.Name = "PanelWalkinPwd"
        Me.PanelWalkinPwd.Size = New System.Drawing.Size(326, 113)
        Me.PanelWalkinPwd.TabIndex = 325
        Me.PanelWalkinPwd.Visible = False
        '
        'btnWalkInClose
        '
        Me.btnWalkInClose.Location = New System.Drawing.Point(177, 71)
        Me.btnWalkInClose.Name = "btnWalkInClose"
        Me.btnWalkInClose.Size = New System.Drawing.Size(75, 23)
        Me.btnWalkInClose.TabIndex = 314
        Me.btnWalkInClose.Text = "Close"
        Me.btnWalkInClose.UseVisualStyleBackColor = True
        '
        'btnWalkInEnter
        '
        Me.btnWalkInEnter.Location = New System.Drawing.Point(51, 71)
        Me.btnWalkInEnter.Name = "btnWalkInEnter"
        Me.btnWalkInEnter.Size = New System.Drawing.Size(75, 23)
        Me.btnWalkInEnter.TabIndex = 313
        Me.btnWalkInEnter.Text = "Enter"
        Me.btnWalkInEnter.UseVisualStyleBackColor = True
        '
        'lblWalkInWrong
        '
        Me.lblWalkInWrong.AutoSize = True
        Me.lblWalkInWrong.ForeColor = System.Drawing.Color.DarkRed
        Me.lblWalkInWrong.Location = New System.Drawing.Point(94, 59)
        Me.lblWalkInWrong.Name = "lblWalkInWrong"
        Me.lblWalkInWrong.Size = New System.Drawing.Size(0, 14)
        Me.lblWalkInWrong.TabIndex = 312
        '
        'txtWalkInPword
        '
        Me.txtWalkInPword.Location = New System.Drawing.Point(119, 24)
        Me.txtWalkInPword.Name = "txtWalkInPword"
        Me.txtWalkInPword.Size = New System.Drawing.Size(150, 22)
        Me.txtWalkInPword.TabIndex = 311
        Me.txtWalkInPword.UseSystemPasswordChar = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(4, 27)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(116, 14)
        Me.Label72.TabIndex = 310
        Me.Label72.Text = "Enter Password :"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.cmbSettingName1)
        Me.Panel1.Controls.Add(Me.cmbCircle)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.btncancelPanel)
        Me.Panel1.Controls.Add(Me.btnUp)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.cmbapptype1)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.cmbsimapp1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(116, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(297, 215)
        Me.Panel1.TabIndex = 322
        Me.Panel1.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(122, 8)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 14)
        Me.Label12.TabIndex = 174
        Me.Label12.Text = "Upload Data "
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbSettingName1
        '
        Me.cmbSettingName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSettingName1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSettingName1.FormattingEnabled = True
        Me.cmbSettingName1.Location = New System.Drawing.Point(125, 63)
        Me.cmbSettingName1.Name = "cmbSettingName1"
        Me.cmbSettingName1.Size = New System.Drawing.Size(121, 21)
        Me.cmbSettingName1.TabIndex = 173
        '
        'cmbCircle
        '
        Me.cmbCircle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCircle.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCircle.FormattingEnabled = True
        Me.cmbCircle.Items.AddRange(New Object() {"Andhra Pradesh", "Assam", "Bihar", "Chennai", "Delhi", "Gujarat", "Haryana", "Himachal Pradesh", "JK", "Karnataka", "Kerala", "Kolkata", "Madhya Pradesh", "Maharashtra", "Mumbai", "North East", "Orissa", "Punjab", "Rajasthan", "Tamil Nadu", "Uttar Pradesh (E)", "Uttar Pradesh (W)", "UTTARANCHAL", "West Bengal"})
        Me.cmbCircle.Location = New System.Drawing.Point(125, 36)
        Me.cmbCircle.Name = "cmbCircle"
        Me.cmbCircle.Size = New System.Drawing.Size(121, 21)
        Me.cmbCircle.TabIndex = 171
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(78, 36)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 14)
        Me.Label11.TabIndex = 172
        Me.Label11.Text = "Circle :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btncancelPanel
        '
        Me.btncancelPanel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btncancelPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btncancelPanel.Location = New System.Drawing.Point(176, 167)
        Me.btncancelPanel.Name = "btncancelPanel"
        Me.btncancelPanel.Size = New System.Drawing.Size(70, 25)
        Me.btncancelPanel.TabIndex = 170
        Me.btncancelPanel.Text = "Cancel"
        '
        'btnUp
        '
        Me.btnUp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUp.Location = New System.Drawing.Point(73, 167)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(70, 25)
        Me.btnUp.TabIndex = 168
        Me.btnUp.Text = "Upload"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(45, 63)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 14)
        Me.Label6.TabIndex = 166
        Me.Label6.Text = "Setting Name :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbapptype1
        '
        Me.cmbapptype1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbapptype1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbapptype1.FormattingEnabled = True
        Me.cmbapptype1.Items.AddRange(New Object() {"BP", "DTH", "PP", "RR", "STV", "BAL"})
        Me.cmbapptype1.Location = New System.Drawing.Point(125, 117)
        Me.cmbapptype1.Name = "cmbapptype1"
        Me.cmbapptype1.Size = New System.Drawing.Size(121, 21)
        Me.cmbapptype1.TabIndex = 163
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(29, 117)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 14)
        Me.Label7.TabIndex = 165
        Me.Label7.Text = "Application Type :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbsimapp1
        '
        Me.cmbsimapp1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbsimapp1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbsimapp1.FormattingEnabled = True
        Me.cmbsimapp1.Location = New System.Drawing.Point(125, 90)
        Me.cmbsimapp1.Name = "cmbsimapp1"
        Me.cmbsimapp1.Size = New System.Drawing.Size(121, 21)
        Me.cmbsimapp1.TabIndex = 162
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(36, 90)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 14)
        Me.Label2.TabIndex = 164
        Me.Label2.Text = "Ussd Application :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDwnld
        '
        Me.btnDwnld.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwnld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDwnld.Location = New System.Drawing.Point(639, 163)
        Me.btnDwnld.Name = "btnDwnld"
        Me.btnDwnld.Size = New System.Drawing.Size(79, 25)
        Me.btnDwnld.TabIndex = 321
        Me.btnDwnld.Text = "Download"
        '
        'btnUpload
        '
        Me.btnUpload.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUpload.Location = New System.Drawing.Point(563, 163)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(70, 25)
        Me.btnUpload.TabIndex = 320
        Me.btnUpload.Text = "Upload"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvSetting)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.btnDownlaodSetting)
        Me.GroupBox1.Controls.Add(Me.btnCancelDownload)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(727, 475)
        Me.GroupBox1.TabIndex = 326
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'dgvSetting
        '
        Me.dgvSetting.AllowUserToAddRows = False
        Me.dgvSetting.AllowUserToDeleteRows = False
        Me.dgvSetting.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.dgvSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.cc, Me.cir, Me.simapp, Me.type, Me.sender, Me.pause, Me.stk, Me.dt})
        Me.dgvSetting.Location = New System.Drawing.Point(2, 225)
        Me.dgvSetting.Name = "dgvSetting"
        Me.dgvSetting.Size = New System.Drawing.Size(735, 219)
        Me.dgvSetting.TabIndex = 328
        '
        'chk
        '
        Me.chk.HeaderText = ""
        Me.chk.Name = "chk"
        Me.chk.Width = 25
        '
        'cc
        '
        Me.cc.HeaderText = "CC"
        Me.cc.Name = "cc"
        Me.cc.ReadOnly = True
        Me.cc.Width = 120
        '
        'cir
        '
        Me.cir.HeaderText = "Circle"
        Me.cir.Name = "cir"
        Me.cir.ReadOnly = True
        '
        'simapp
        '
        Me.simapp.HeaderText = "Ussd Application"
        Me.simapp.Name = "simapp"
        Me.simapp.ReadOnly = True
        '
        'type
        '
        Me.type.HeaderText = "App Type"
        Me.type.Name = "type"
        Me.type.ReadOnly = True
        Me.type.Width = 75
        '
        'sender
        '
        Me.sender.HeaderText = "Ussd Format"
        Me.sender.Name = "sender"
        Me.sender.ReadOnly = True
        '
        'pause
        '
        Me.pause.HeaderText = "Sms From"
        Me.pause.Name = "pause"
        Me.pause.ReadOnly = True
        '
        'stk
        '
        Me.stk.HeaderText = "Pause Setting"
        Me.stk.Name = "stk"
        '
        'dt
        '
        Me.dt.HeaderText = "Date"
        Me.dt.Name = "dt"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.cmbSettingName2)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.cmbapptype2)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.cmbsimapp2)
        Me.Panel2.Controls.Add(Me.btnDwn)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Location = New System.Drawing.Point(190, 13)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(297, 170)
        Me.Panel2.TabIndex = 327
        '
        'cmbSettingName2
        '
        Me.cmbSettingName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSettingName2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSettingName2.FormattingEnabled = True
        Me.cmbSettingName2.Location = New System.Drawing.Point(125, 21)
        Me.cmbSettingName2.Name = "cmbSettingName2"
        Me.cmbSettingName2.Size = New System.Drawing.Size(121, 21)
        Me.cmbSettingName2.TabIndex = 177
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(45, 21)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 14)
        Me.Label14.TabIndex = 176
        Me.Label14.Text = "Setting Name :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDownlaodSetting
        '
        Me.btnDownlaodSetting.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownlaodSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDownlaodSetting.Location = New System.Drawing.Point(2, 194)
        Me.btnDownlaodSetting.Name = "btnDownlaodSetting"
        Me.btnDownlaodSetting.Size = New System.Drawing.Size(155, 25)
        Me.btnDownlaodSetting.TabIndex = 175
        Me.btnDownlaodSetting.Text = "Apply Download Setting"
        Me.btnDownlaodSetting.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(122, 3)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 14)
        Me.Label13.TabIndex = 174
        Me.Label13.Text = "Download Data "
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelDownload
        '
        Me.btnCancelDownload.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelDownload.Location = New System.Drawing.Point(318, 450)
        Me.btnCancelDownload.Name = "btnCancelDownload"
        Me.btnCancelDownload.Size = New System.Drawing.Size(70, 25)
        Me.btnCancelDownload.TabIndex = 170
        Me.btnCancelDownload.Text = "Close"
        '
        'cmbapptype2
        '
        Me.cmbapptype2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbapptype2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbapptype2.FormattingEnabled = True
        Me.cmbapptype2.Items.AddRange(New Object() {"BP", "DTH", "PP", "RR", "STV", "BAL"})
        Me.cmbapptype2.Location = New System.Drawing.Point(127, 83)
        Me.cmbapptype2.Name = "cmbapptype2"
        Me.cmbapptype2.Size = New System.Drawing.Size(121, 21)
        Me.cmbapptype2.TabIndex = 163
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(31, 83)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(92, 14)
        Me.Label16.TabIndex = 165
        Me.Label16.Text = "Application Type :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbsimapp2
        '
        Me.cmbsimapp2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbsimapp2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbsimapp2.FormattingEnabled = True
        Me.cmbsimapp2.Location = New System.Drawing.Point(127, 52)
        Me.cmbsimapp2.Name = "cmbsimapp2"
        Me.cmbsimapp2.Size = New System.Drawing.Size(121, 21)
        Me.cmbsimapp2.TabIndex = 162
        '
        'btnDwn
        '
        Me.btnDwn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDwn.Location = New System.Drawing.Point(127, 123)
        Me.btnDwn.Name = "btnDwn"
        Me.btnDwn.Size = New System.Drawing.Size(79, 25)
        Me.btnDwn.TabIndex = 169
        Me.btnDwn.Text = "Get Setting"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(38, 52)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(93, 14)
        Me.Label17.TabIndex = 164
        Me.Label17.Text = "Ussd Application :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmUssdSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(747, 492)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PanelWalkinPwd)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnDwnld)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.cmbSettingName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPause)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtsmsfrom)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.lblcount)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdedit)
        Me.Controls.Add(Me.cmdadd)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.dgsms)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbapptype)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbsimapp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtsmsformat)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmUssdSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ussd Setting"
        CType(Me.dgsms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWalkinPwd.ResumeLayout(False)
        Me.PanelWalkinPwd.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents lblcount As System.Windows.Forms.Label
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents cmdedit As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents dgsms As System.Windows.Forms.DataGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbapptype As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbsimapp As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents txtsmsformat As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents txtsmsfrom As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPause As System.Windows.Forms.TextBox
    Friend WithEvents cmbSettingName As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelWalkinPwd As System.Windows.Forms.Panel
    Friend WithEvents btnWalkInClose As System.Windows.Forms.Button
    Friend WithEvents btnWalkInEnter As System.Windows.Forms.Button
    Friend WithEvents lblWalkInWrong As System.Windows.Forms.Label
    Friend WithEvents txtWalkInPword As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbSettingName1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCircle As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btncancelPanel As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbapptype1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbsimapp1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDwnld As System.Windows.Forms.Button
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvSetting As System.Windows.Forms.DataGridView
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cir As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents simapp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sender As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pause As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbSettingName2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnDownlaodSetting As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbapptype2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbsimapp2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnDwn As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnCancelDownload As System.Windows.Forms.Button
End Class
