<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUssdStkSetting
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
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.lblcount = New System.Windows.Forms.Label()
        Me.cmdsave = New System.Windows.Forms.Button()
        Me.cmddelete = New System.Windows.Forms.Button()
        Me.cmdedit = New System.Windows.Forms.Button()
        Me.cmdadd = New System.Windows.Forms.Button()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.dgsms = New System.Windows.Forms.DataGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbapptype = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbsimapp = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtsmsformat = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtsmsfrom = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPause = New System.Windows.Forms.TextBox()
        Me.cmbSettingName = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMenuTag = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAmntTag = New System.Windows.Forms.TextBox()
        Me.chkDynamic = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtOfferFormat = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelWalkinPwd = New System.Windows.Forms.Panel()
        Me.btnWalkInClose = New System.Windows.Forms.Button()
        Me.btnWalkInEnter = New System.Windows.Forms.Button()
        Me.lblWalkInWrong = New System.Windows.Forms.Label()
        Me.txtWalkInPword = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbSettingName1 = New System.Windows.Forms.ComboBox()
        Me.cmbCircle = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btncancelPanel = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbapptype1 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbsimapp1 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnDwnld = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.txtNotAllowed = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtSubMenu = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtNotAllowedAmt = New System.Windows.Forms.TextBox()
        Me.txtAllowedAmt = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnCancelDownload = New System.Windows.Forms.Button()
        Me.btnDownlaodSetting = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbSettingName2 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbapptype2 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbsimapp2 = New System.Windows.Forms.ComboBox()
        Me.btnDwn = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.dgvSetting = New System.Windows.Forms.DataGridView()
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cir = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.simapp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sender = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pause = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AmntTag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Menutag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.offerformat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NotAllowedTag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubMenu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AllowedAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NotAllowedAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Allowed_Keyword = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NotAllowed_Keyword = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtAllowedKeyword = New System.Windows.Forms.RichTextBox()
        Me.txtNotAllowedKeyword = New System.Windows.Forms.RichTextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtRegex = New System.Windows.Forms.RichTextBox()
        Me.chkRegex = New System.Windows.Forms.CheckBox()
        CType(Me.dgsms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelWalkinPwd.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(268, 82)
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
        Me.cmdcancel.Location = New System.Drawing.Point(699, 123)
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
        Me.lblcount.Location = New System.Drawing.Point(696, 209)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 13)
        Me.lblcount.TabIndex = 173
        Me.lblcount.Text = "<>"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(778, 51)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(70, 25)
        Me.cmdsave.TabIndex = 165
        Me.cmdsave.Text = "Save"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(699, 82)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(70, 25)
        Me.cmddelete.TabIndex = 166
        Me.cmddelete.Text = "Delete"
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(697, 22)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(70, 25)
        Me.cmdedit.TabIndex = 164
        Me.cmdedit.Text = "Edit"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(614, 48)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(70, 25)
        Me.cmdadd.TabIndex = 163
        Me.cmdadd.Text = "Add"
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(395, 660)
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
        Me.dgsms.Location = New System.Drawing.Point(4, 434)
        Me.dgsms.Name = "dgsms"
        Me.dgsms.PreferredColumnWidth = 95
        Me.dgsms.ReadOnly = True
        Me.dgsms.RowHeaderWidth = 20
        Me.dgsms.Size = New System.Drawing.Size(836, 220)
        Me.dgsms.TabIndex = 168
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(49, 117)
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
        Me.cmbapptype.Location = New System.Drawing.Point(122, 78)
        Me.cmbapptype.Name = "cmbapptype"
        Me.cmbapptype.Size = New System.Drawing.Size(138, 21)
        Me.cmbapptype.TabIndex = 159
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(28, 81)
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
        Me.cmbsimapp.Location = New System.Drawing.Point(122, 47)
        Me.cmbsimapp.Name = "cmbsimapp"
        Me.cmbsimapp.Size = New System.Drawing.Size(138, 21)
        Me.cmbsimapp.TabIndex = 158
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(30, 51)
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
        Me.txtsmsformat.Location = New System.Drawing.Point(122, 113)
        Me.txtsmsformat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtsmsformat.Name = "txtsmsformat"
        Me.txtsmsformat.Size = New System.Drawing.Size(258, 21)
        Me.txtsmsformat.TabIndex = 160
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(61, 368)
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
        Me.txtsmsfrom.Location = New System.Drawing.Point(122, 366)
        Me.txtsmsfrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtsmsfrom.Name = "txtsmsfrom"
        Me.txtsmsfrom.Size = New System.Drawing.Size(138, 21)
        Me.txtsmsfrom.TabIndex = 162
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(78, 292)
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
        Me.txtPause.Location = New System.Drawing.Point(122, 289)
        Me.txtPause.Name = "txtPause"
        Me.txtPause.Size = New System.Drawing.Size(258, 21)
        Me.txtPause.TabIndex = 177
        '
        'cmbSettingName
        '
        Me.cmbSettingName.FormattingEnabled = True
        Me.cmbSettingName.Location = New System.Drawing.Point(123, 14)
        Me.cmbSettingName.Name = "cmbSettingName"
        Me.cmbSettingName.Size = New System.Drawing.Size(138, 22)
        Me.cmbSettingName.TabIndex = 182
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(44, 18)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 14)
        Me.Label5.TabIndex = 181
        Me.Label5.Text = "Setting Name :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(60, 204)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 14)
        Me.Label2.TabIndex = 184
        Me.Label2.Text = "Menu Tag :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMenuTag
        '
        Me.txtMenuTag.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMenuTag.Location = New System.Drawing.Point(122, 201)
        Me.txtMenuTag.Name = "txtMenuTag"
        Me.txtMenuTag.Size = New System.Drawing.Size(258, 21)
        Me.txtMenuTag.TabIndex = 183
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(49, 177)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 14)
        Me.Label6.TabIndex = 186
        Me.Label6.Text = "Amount Tag :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAmntTag
        '
        Me.txtAmntTag.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmntTag.Location = New System.Drawing.Point(122, 174)
        Me.txtAmntTag.Name = "txtAmntTag"
        Me.txtAmntTag.Size = New System.Drawing.Size(258, 21)
        Me.txtAmntTag.TabIndex = 185
        '
        'chkDynamic
        '
        Me.chkDynamic.AutoSize = True
        Me.chkDynamic.Location = New System.Drawing.Point(122, 410)
        Me.chkDynamic.Name = "chkDynamic"
        Me.chkDynamic.Size = New System.Drawing.Size(120, 18)
        Me.chkDynamic.TabIndex = 187
        Me.chkDynamic.Text = "Check Dynamic"
        Me.chkDynamic.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(44, 150)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 14)
        Me.Label7.TabIndex = 189
        Me.Label7.Text = "Offer Format :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOfferFormat
        '
        Me.txtOfferFormat.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOfferFormat.Location = New System.Drawing.Point(122, 147)
        Me.txtOfferFormat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOfferFormat.Name = "txtOfferFormat"
        Me.txtOfferFormat.Size = New System.Drawing.Size(258, 21)
        Me.txtOfferFormat.TabIndex = 188
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(683, 417)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(165, 14)
        Me.LinkLabel1.TabIndex = 190
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Ussd Stk Command  Help"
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
        Me.PanelWalkinPwd.Location = New System.Drawing.Point(291, 102)
        Me.PanelWalkinPwd.Name = "PanelWalkinPwd"
        Me.PanelWalkinPwd.Size = New System.Drawing.Size(326, 127)
        Me.PanelWalkinPwd.TabIndex = 331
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
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.cmbapptype1)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.cmbsimapp1)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Location = New System.Drawing.Point(304, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(297, 215)
        Me.Panel1.TabIndex = 328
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
        Me.btncancelPanel.Location = New System.Drawing.Point(206, 167)
        Me.btncancelPanel.Name = "btncancelPanel"
        Me.btncancelPanel.Size = New System.Drawing.Size(70, 25)
        Me.btncancelPanel.TabIndex = 170
        Me.btncancelPanel.Text = "Cancel"
        '
        'btnUp
        '
        Me.btnUp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUp.Location = New System.Drawing.Point(125, 167)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(70, 25)
        Me.btnUp.TabIndex = 168
        Me.btnUp.Text = "Upload"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(45, 63)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 14)
        Me.Label15.TabIndex = 166
        Me.Label15.Text = "Setting Name :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(29, 117)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(92, 14)
        Me.Label18.TabIndex = 165
        Me.Label18.Text = "Application Type :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(36, 90)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(93, 14)
        Me.Label19.TabIndex = 164
        Me.Label19.Text = "Ussd Application :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDwnld
        '
        Me.btnDwnld.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwnld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDwnld.Location = New System.Drawing.Point(769, 177)
        Me.btnDwnld.Name = "btnDwnld"
        Me.btnDwnld.Size = New System.Drawing.Size(79, 25)
        Me.btnDwnld.TabIndex = 327
        Me.btnDwnld.Text = "Download"
        '
        'btnUpload
        '
        Me.btnUpload.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUpload.Location = New System.Drawing.Point(693, 177)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(70, 25)
        Me.btnUpload.TabIndex = 326
        Me.btnUpload.Text = "Upload"
        '
        'txtNotAllowed
        '
        Me.txtNotAllowed.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotAllowed.Location = New System.Drawing.Point(122, 230)
        Me.txtNotAllowed.Name = "txtNotAllowed"
        Me.txtNotAllowed.Size = New System.Drawing.Size(258, 21)
        Me.txtNotAllowed.TabIndex = 332
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(28, 233)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(91, 14)
        Me.Label20.TabIndex = 333
        Me.Label20.Text = "Not Allowed Tag :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSubMenu
        '
        Me.txtSubMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubMenu.Location = New System.Drawing.Point(122, 257)
        Me.txtSubMenu.Name = "txtSubMenu"
        Me.txtSubMenu.Size = New System.Drawing.Size(258, 21)
        Me.txtSubMenu.TabIndex = 334
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(58, 260)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 14)
        Me.Label21.TabIndex = 335
        Me.Label21.Text = "Sub Menu :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label22.Location = New System.Drawing.Point(386, 232)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(454, 14)
        Me.Label22.TabIndex = 336
        Me.Label22.Text = "Use Pipe Sign('|') intstead of Colon(';') in Not Allowed Tag for Sepration"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(385, 288)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(137, 14)
        Me.Label23.TabIndex = 338
        Me.Label23.Text = "NotAllowed Offer Amount :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNotAllowedAmt
        '
        Me.txtNotAllowedAmt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotAllowedAmt.Location = New System.Drawing.Point(524, 285)
        Me.txtNotAllowedAmt.Name = "txtNotAllowedAmt"
        Me.txtNotAllowedAmt.Size = New System.Drawing.Size(316, 21)
        Me.txtNotAllowedAmt.TabIndex = 337
        '
        'txtAllowedAmt
        '
        Me.txtAllowedAmt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowedAmt.Location = New System.Drawing.Point(524, 257)
        Me.txtAllowedAmt.Name = "txtAllowedAmt"
        Me.txtAllowedAmt.Size = New System.Drawing.Size(316, 21)
        Me.txtAllowedAmt.TabIndex = 339
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(401, 260)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(121, 14)
        Me.Label24.TabIndex = 340
        Me.Label24.Text = "Allowed Offer Amount :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelDownload
        '
        Me.btnCancelDownload.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelDownload.Location = New System.Drawing.Point(385, 503)
        Me.btnCancelDownload.Name = "btnCancelDownload"
        Me.btnCancelDownload.Size = New System.Drawing.Size(70, 25)
        Me.btnCancelDownload.TabIndex = 170
        Me.btnCancelDownload.Text = "Close"
        '
        'btnDownlaodSetting
        '
        Me.btnDownlaodSetting.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownlaodSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDownlaodSetting.Location = New System.Drawing.Point(6, 242)
        Me.btnDownlaodSetting.Name = "btnDownlaodSetting"
        Me.btnDownlaodSetting.Size = New System.Drawing.Size(153, 25)
        Me.btnDownlaodSetting.TabIndex = 175
        Me.btnDownlaodSetting.Text = "Apply Download Setting"
        Me.btnDownlaodSetting.Visible = False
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
        Me.Panel2.Location = New System.Drawing.Point(277, 15)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(297, 172)
        Me.Panel2.TabIndex = 333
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
        Me.btnDwn.Location = New System.Drawing.Point(125, 119)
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
        'dgvSetting
        '
        Me.dgvSetting.AllowUserToAddRows = False
        Me.dgvSetting.AllowUserToDeleteRows = False
        Me.dgvSetting.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.dgvSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.cc, Me.cir, Me.simapp, Me.type, Me.sender, Me.pause, Me.stk, Me.AmntTag, Me.Menutag, Me.offerformat, Me.NotAllowedTag, Me.SubMenu, Me.AllowedAmt, Me.NotAllowedAmt, Me.Allowed_Keyword, Me.NotAllowed_Keyword, Me.dt})
        Me.dgvSetting.Location = New System.Drawing.Point(0, 278)
        Me.dgvSetting.Name = "dgvSetting"
        Me.dgvSetting.Size = New System.Drawing.Size(836, 219)
        Me.dgvSetting.TabIndex = 334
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
        'AmntTag
        '
        Me.AmntTag.HeaderText = "Amount Tag"
        Me.AmntTag.Name = "AmntTag"
        '
        'Menutag
        '
        Me.Menutag.HeaderText = "Menu Tag"
        Me.Menutag.Name = "Menutag"
        '
        'offerformat
        '
        Me.offerformat.HeaderText = "Offer Format"
        Me.offerformat.Name = "offerformat"
        '
        'NotAllowedTag
        '
        Me.NotAllowedTag.HeaderText = "NotAllowedTag"
        Me.NotAllowedTag.Name = "NotAllowedTag"
        '
        'SubMenu
        '
        Me.SubMenu.HeaderText = "SubMenu"
        Me.SubMenu.Name = "SubMenu"
        '
        'AllowedAmt
        '
        Me.AllowedAmt.HeaderText = "AllowedAmt"
        Me.AllowedAmt.Name = "AllowedAmt"
        '
        'NotAllowedAmt
        '
        Me.NotAllowedAmt.HeaderText = "NotAllowedAmt"
        Me.NotAllowedAmt.Name = "NotAllowedAmt"
        '
        'Allowed_Keyword
        '
        Me.Allowed_Keyword.HeaderText = "Allowed_Keyword"
        Me.Allowed_Keyword.Name = "Allowed_Keyword"
        '
        'NotAllowed_Keyword
        '
        Me.NotAllowed_Keyword.HeaderText = "NotAllowed_Keyword"
        Me.NotAllowed_Keyword.Name = "NotAllowed_Keyword"
        '
        'dt
        '
        Me.dt.HeaderText = "Date"
        Me.dt.Name = "dt"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.dgvSetting)
        Me.GroupBox1.Controls.Add(Me.btnDownlaodSetting)
        Me.GroupBox1.Controls.Add(Me.btnCancelDownload)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(851, 677)
        Me.GroupBox1.TabIndex = 315
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(21, 320)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(101, 14)
        Me.Label25.TabIndex = 344
        Me.Label25.Text = "Allowed Keyword :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(404, 315)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(117, 14)
        Me.Label26.TabIndex = 342
        Me.Label26.Text = "NotAllowed Keyword :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAllowedKeyword
        '
        Me.txtAllowedKeyword.Location = New System.Drawing.Point(122, 316)
        Me.txtAllowedKeyword.Name = "txtAllowedKeyword"
        Me.txtAllowedKeyword.Size = New System.Drawing.Size(256, 43)
        Me.txtAllowedKeyword.TabIndex = 335
        Me.txtAllowedKeyword.Text = ""
        '
        'txtNotAllowedKeyword
        '
        Me.txtNotAllowedKeyword.Location = New System.Drawing.Point(524, 312)
        Me.txtNotAllowedKeyword.Name = "txtNotAllowedKeyword"
        Me.txtNotAllowedKeyword.Size = New System.Drawing.Size(316, 43)
        Me.txtNotAllowedKeyword.TabIndex = 345
        Me.txtNotAllowedKeyword.Text = ""
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(471, 368)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(50, 14)
        Me.Label27.TabIndex = 346
        Me.Label27.Text = "Regex :  "
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRegex
        '
        Me.txtRegex.Location = New System.Drawing.Point(524, 365)
        Me.txtRegex.Name = "txtRegex"
        Me.txtRegex.Size = New System.Drawing.Size(316, 43)
        Me.txtRegex.TabIndex = 347
        Me.txtRegex.Text = ""
        '
        'chkRegex
        '
        Me.chkRegex.AutoSize = True
        Me.chkRegex.Location = New System.Drawing.Point(524, 414)
        Me.chkRegex.Name = "chkRegex"
        Me.chkRegex.Size = New System.Drawing.Size(65, 18)
        Me.chkRegex.TabIndex = 348
        Me.chkRegex.Text = "Regex"
        Me.chkRegex.UseVisualStyleBackColor = True
        '
        'frmUssdStkSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(860, 686)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDwnld)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.chkDynamic)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbSettingName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPause)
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
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.txtNotAllowedAmt)
        Me.Controls.Add(Me.txtAllowedAmt)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelWalkinPwd)
        Me.Controls.Add(Me.txtOfferFormat)
        Me.Controls.Add(Me.txtAmntTag)
        Me.Controls.Add(Me.txtMenuTag)
        Me.Controls.Add(Me.txtsmsformat)
        Me.Controls.Add(Me.txtNotAllowed)
        Me.Controls.Add(Me.txtSubMenu)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtNotAllowedKeyword)
        Me.Controls.Add(Me.txtAllowedKeyword)
        Me.Controls.Add(Me.chkRegex)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtRegex)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmUssdStkSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UssdStk Setting"
        CType(Me.dgsms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWalkinPwd.ResumeLayout(False)
        Me.PanelWalkinPwd.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgvSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMenuTag As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAmntTag As System.Windows.Forms.TextBox
    Friend WithEvents chkDynamic As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents txtOfferFormat As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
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
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbapptype1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbsimapp1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnDwnld As System.Windows.Forms.Button
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents txtNotAllowed As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtSubMenu As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtNotAllowedAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtAllowedAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnCancelDownload As System.Windows.Forms.Button
    Friend WithEvents btnDownlaodSetting As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbSettingName2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbapptype2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbsimapp2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnDwn As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents dgvSetting As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cir As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents simapp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sender As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pause As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AmntTag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Menutag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents offerformat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NotAllowedTag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SubMenu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AllowedAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NotAllowedAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Allowed_Keyword As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NotAllowed_Keyword As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAllowedKeyword As System.Windows.Forms.RichTextBox
    Friend WithEvents txtNotAllowedKeyword As System.Windows.Forms.RichTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtRegex As System.Windows.Forms.RichTextBox
    Friend WithEvents chkRegex As System.Windows.Forms.CheckBox
End Class
