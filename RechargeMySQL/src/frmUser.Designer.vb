Partial Class frmUser
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dguser = New System.Windows.Forms.DataGrid
        Me.cmdclose = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.chksrchAccnt = New System.Windows.Forms.CheckBox
        Me.txtsrchParent = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.chksrchActive = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbsrchtype = New System.Windows.Forms.ComboBox
        Me.cmdreset = New System.Windows.Forms.Button
        Me.txtsrchmob = New System.Windows.Forms.TextBox
        Me.txtsrchuser = New System.Windows.Forms.TextBox
        Me.lbluname = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdsearch = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label38 = New System.Windows.Forms.Label
        Me.chkDMT = New System.Windows.Forms.CheckBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label194 = New System.Windows.Forms.Label
        Me.btnAdvanceSetting = New System.Windows.Forms.Button
        Me.Panellbl = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnEnter = New System.Windows.Forms.Button
        Me.lblWrong = New System.Windows.Forms.Label
        Me.txtPword = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNtAllwdSer = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkGtalk = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ChkApi = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ChkJsonWeb = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.ChkGprsWeb = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.ChkGprsApp = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ChkSms = New System.Windows.Forms.CheckBox
        Me.txtAltMobNo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBalanceCap = New System.Windows.Forms.TextBox
        Me.txtAllwdSer = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbParent = New System.Windows.Forms.ComboBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.lblcount = New System.Windows.Forms.Label
        Me.btnexport = New System.Windows.Forms.Button
        Me.btnsrch = New System.Windows.Forms.Button
        Me.txtuser = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtpass = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtmobile = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtpin = New System.Windows.Forms.TextBox
        Me.cmbTypeName = New System.Windows.Forms.ComboBox
        Me.txtFailAttempt = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtlimit = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.chkDoAccnt = New System.Windows.Forms.CheckBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtbalance = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtcity = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.cmdadd = New System.Windows.Forms.Button
        Me.cmdsave = New System.Windows.Forms.Button
        Me.cmdedit = New System.Windows.Forms.Button
        Me.chkIsActive = New System.Windows.Forms.CheckBox
        Me.cmddelete = New System.Windows.Forms.Button
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtDmt_Bal_Cap = New System.Windows.Forms.TextBox
        Me.txtDmtBalance = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.pnlAdvanceSetting = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbFalse = New System.Windows.Forms.RadioButton
        Me.rdbTrue = New System.Windows.Forms.RadioButton
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtAdvFailAttempt = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtAdvBalCap = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtAdvLimit = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.chkAdvMessenger = New System.Windows.Forms.CheckBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.chkAdvJson = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.chkAdvGprsWeb = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.chkAdvGprs = New System.Windows.Forms.CheckBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.chkAdvApi = New System.Windows.Forms.CheckBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.chkAdvSms = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.cmbadvUser = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.cmbadvDeal = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbadvDis = New System.Windows.Forms.ComboBox
        Me.chkAdvDoAcc = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkAdvIsActive = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbadvAdmin = New System.Windows.Forms.ComboBox
        Me.btnAdvCancel = New System.Windows.Forms.Button
        Me.btnAdvUpdatetoAll = New System.Windows.Forms.Button
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.RichTextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtPan = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtGst = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtAadhar = New System.Windows.Forms.TextBox
        CType(Me.dguser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panellbl.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlAdvanceSetting.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dguser
        '
        Me.dguser.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dguser.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dguser.DataMember = ""
        Me.dguser.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dguser.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dguser.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dguser.Location = New System.Drawing.Point(2, 418)
        Me.dguser.Name = "dguser"
        Me.dguser.PreferredColumnWidth = 98
        Me.dguser.ReadOnly = True
        Me.dguser.RowHeaderWidth = 20
        Me.dguser.Size = New System.Drawing.Size(1003, 246)
        Me.dguser.TabIndex = 18
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(468, 670)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(70, 25)
        Me.cmdclose.TabIndex = 30
        Me.cmdclose.Text = "Close"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Beige
        Me.Panel1.Controls.Add(Me.txtUserID)
        Me.Panel1.Controls.Add(Me.Label42)
        Me.Panel1.Controls.Add(Me.chksrchAccnt)
        Me.Panel1.Controls.Add(Me.txtsrchParent)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.chksrchActive)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.cmbsrchtype)
        Me.Panel1.Controls.Add(Me.cmdreset)
        Me.Panel1.Controls.Add(Me.txtsrchmob)
        Me.Panel1.Controls.Add(Me.txtsrchuser)
        Me.Panel1.Controls.Add(Me.lbluname)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.cmdsearch)
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(238, 437)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(564, 199)
        Me.Panel1.TabIndex = 235
        Me.Panel1.Visible = False
        '
        'txtUserID
        '
        Me.txtUserID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtUserID.Location = New System.Drawing.Point(126, 100)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(131, 21)
        Me.txtUserID.TabIndex = 266
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(60, 103)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 13)
        Me.Label42.TabIndex = 265
        Me.Label42.Text = "User ID :"
        '
        'chksrchAccnt
        '
        Me.chksrchAccnt.AutoSize = True
        Me.chksrchAccnt.Location = New System.Drawing.Point(397, 128)
        Me.chksrchAccnt.Name = "chksrchAccnt"
        Me.chksrchAccnt.Size = New System.Drawing.Size(15, 14)
        Me.chksrchAccnt.TabIndex = 26
        Me.chksrchAccnt.UseVisualStyleBackColor = True
        '
        'txtsrchParent
        '
        Me.txtsrchParent.Location = New System.Drawing.Point(397, 70)
        Me.txtsrchParent.Name = "txtsrchParent"
        Me.txtsrchParent.Size = New System.Drawing.Size(131, 21)
        Me.txtsrchParent.TabIndex = 24
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(310, 128)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(81, 14)
        Me.Label12.TabIndex = 239
        Me.Label12.Text = "DoAccounting :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chksrchActive
        '
        Me.chksrchActive.AutoSize = True
        Me.chksrchActive.Location = New System.Drawing.Point(126, 128)
        Me.chksrchActive.Name = "chksrchActive"
        Me.chksrchActive.Size = New System.Drawing.Size(15, 14)
        Me.chksrchActive.TabIndex = 25
        Me.chksrchActive.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(338, 70)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 13)
        Me.Label15.TabIndex = 233
        Me.Label15.Text = "Parent :"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(67, 128)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(52, 14)
        Me.Label17.TabIndex = 238
        Me.Label17.Text = "IsActive :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(314, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 13)
        Me.Label16.TabIndex = 232
        Me.Label16.Text = "Type Name:"
        '
        'cmbsrchtype
        '
        Me.cmbsrchtype.FormattingEnabled = True
        Me.cmbsrchtype.ItemHeight = 13
        Me.cmbsrchtype.Items.AddRange(New Object() {"Admin", "Dealer", "Distributor", "User", "POS"})
        Me.cmbsrchtype.Location = New System.Drawing.Point(397, 43)
        Me.cmbsrchtype.Name = "cmbsrchtype"
        Me.cmbsrchtype.Size = New System.Drawing.Size(131, 21)
        Me.cmbsrchtype.TabIndex = 23
        '
        'cmdreset
        '
        Me.cmdreset.Location = New System.Drawing.Point(225, 164)
        Me.cmdreset.Name = "cmdreset"
        Me.cmdreset.Size = New System.Drawing.Size(75, 23)
        Me.cmdreset.TabIndex = 28
        Me.cmdreset.Text = "Reset"
        Me.cmdreset.UseVisualStyleBackColor = True
        '
        'txtsrchmob
        '
        Me.txtsrchmob.Location = New System.Drawing.Point(126, 42)
        Me.txtsrchmob.Name = "txtsrchmob"
        Me.txtsrchmob.Size = New System.Drawing.Size(131, 21)
        Me.txtsrchmob.TabIndex = 20
        '
        'txtsrchuser
        '
        Me.txtsrchuser.Location = New System.Drawing.Point(126, 70)
        Me.txtsrchuser.Name = "txtsrchuser"
        Me.txtsrchuser.Size = New System.Drawing.Size(131, 21)
        Me.txtsrchuser.TabIndex = 22
        '
        'lbluname
        '
        Me.lbluname.AutoSize = True
        Me.lbluname.Location = New System.Drawing.Point(44, 73)
        Me.lbluname.Name = "lbluname"
        Me.lbluname.Size = New System.Drawing.Size(75, 13)
        Me.lbluname.TabIndex = 3
        Me.lbluname.Text = "UserName :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(52, 46)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Mobile No:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(394, 164)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdsearch
        '
        Me.cmdsearch.Location = New System.Drawing.Point(56, 164)
        Me.cmdsearch.Name = "cmdsearch"
        Me.cmdsearch.Size = New System.Drawing.Size(75, 23)
        Me.cmdsearch.TabIndex = 27
        Me.cmdsearch.Text = "Search"
        Me.cmdsearch.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label44)
        Me.Panel2.Controls.Add(Me.txtAadhar)
        Me.Panel2.Controls.Add(Me.Label43)
        Me.Panel2.Controls.Add(Me.txtGst)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.txtPan)
        Me.Panel2.Controls.Add(Me.Label40)
        Me.Panel2.Controls.Add(Me.txtCompany)
        Me.Panel2.Controls.Add(Me.txtAddress)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.chkDMT)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.Label194)
        Me.Panel2.Controls.Add(Me.btnAdvanceSetting)
        Me.Panel2.Controls.Add(Me.Panellbl)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.txtNtAllwdSer)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.chkGtalk)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.ChkApi)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ChkJsonWeb)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.ChkGprsWeb)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.ChkGprsApp)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ChkSms)
        Me.Panel2.Controls.Add(Me.txtAltMobNo)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtBalanceCap)
        Me.Panel2.Controls.Add(Me.txtAllwdSer)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.cmbParent)
        Me.Panel2.Controls.Add(Me.btnReset)
        Me.Panel2.Controls.Add(Me.lblcount)
        Me.Panel2.Controls.Add(Me.btnexport)
        Me.Panel2.Controls.Add(Me.btnsrch)
        Me.Panel2.Controls.Add(Me.txtuser)
        Me.Panel2.Controls.Add(Me.Label53)
        Me.Panel2.Controls.Add(Me.txtpass)
        Me.Panel2.Controls.Add(Me.Label52)
        Me.Panel2.Controls.Add(Me.txtmobile)
        Me.Panel2.Controls.Add(Me.Label54)
        Me.Panel2.Controls.Add(Me.txtpin)
        Me.Panel2.Controls.Add(Me.cmbTypeName)
        Me.Panel2.Controls.Add(Me.txtFailAttempt)
        Me.Panel2.Controls.Add(Me.Label45)
        Me.Panel2.Controls.Add(Me.txtlimit)
        Me.Panel2.Controls.Add(Me.Label46)
        Me.Panel2.Controls.Add(Me.Label55)
        Me.Panel2.Controls.Add(Me.Label47)
        Me.Panel2.Controls.Add(Me.txtemail)
        Me.Panel2.Controls.Add(Me.chkDoAccnt)
        Me.Panel2.Controls.Add(Me.Label51)
        Me.Panel2.Controls.Add(Me.Label48)
        Me.Panel2.Controls.Add(Me.Label50)
        Me.Panel2.Controls.Add(Me.txtbalance)
        Me.Panel2.Controls.Add(Me.Label56)
        Me.Panel2.Controls.Add(Me.Label49)
        Me.Panel2.Controls.Add(Me.txtcity)
        Me.Panel2.Controls.Add(Me.Label57)
        Me.Panel2.Controls.Add(Me.cmdcancel)
        Me.Panel2.Controls.Add(Me.cmdadd)
        Me.Panel2.Controls.Add(Me.cmdsave)
        Me.Panel2.Controls.Add(Me.cmdedit)
        Me.Panel2.Controls.Add(Me.chkIsActive)
        Me.Panel2.Controls.Add(Me.cmddelete)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.txtDmt_Bal_Cap)
        Me.Panel2.Controls.Add(Me.txtDmtBalance)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Location = New System.Drawing.Point(2, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1002, 412)
        Me.Panel2.TabIndex = 240
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(599, 346)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(67, 14)
        Me.Label38.TabIndex = 325
        Me.Label38.Text = "DMT Active :"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkDMT
        '
        Me.chkDMT.AutoSize = True
        Me.chkDMT.Location = New System.Drawing.Point(673, 346)
        Me.chkDMT.Name = "chkDMT"
        Me.chkDMT.Size = New System.Drawing.Size(15, 14)
        Me.chkDMT.TabIndex = 324
        Me.chkDMT.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Red
        Me.Label37.Location = New System.Drawing.Point(263, 189)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(11, 14)
        Me.Label37.TabIndex = 319
        Me.Label37.Text = "*"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label194.ForeColor = System.Drawing.Color.Red
        Me.Label194.Location = New System.Drawing.Point(32, 362)
        Me.Label194.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(703, 14)
        Me.Label194.TabIndex = 268
        Me.Label194.Text = "* Write full email address with domain name and with comma separted(Eg a@gmail.co" & _
            "m,b@chat.facebook.com,c@yahoo.com,@messenger.example)"
        '
        'btnAdvanceSetting
        '
        Me.btnAdvanceSetting.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvanceSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdvanceSetting.Location = New System.Drawing.Point(802, 202)
        Me.btnAdvanceSetting.Name = "btnAdvanceSetting"
        Me.btnAdvanceSetting.Size = New System.Drawing.Size(118, 25)
        Me.btnAdvanceSetting.TabIndex = 318
        Me.btnAdvanceSetting.Text = "Advance Setting"
        '
        'Panellbl
        '
        Me.Panellbl.BackColor = System.Drawing.Color.Gray
        Me.Panellbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panellbl.Controls.Add(Me.Label18)
        Me.Panellbl.Controls.Add(Me.Label19)
        Me.Panellbl.Controls.Add(Me.Label21)
        Me.Panellbl.Location = New System.Drawing.Point(347, 38)
        Me.Panellbl.Name = "Panellbl"
        Me.Panellbl.Size = New System.Drawing.Size(286, 66)
        Me.Panellbl.TabIndex = 317
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(2, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(227, 42)
        Me.Label18.TabIndex = 316
        Me.Label18.Text = "To change password goto Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "->Other Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "->Set Admin password"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(199, 14)
        Me.Label19.TabIndex = 315
        Me.Label19.Text = "Default password is demo123."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.DarkRed
        Me.Label21.Location = New System.Drawing.Point(94, 59)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(0, 14)
        Me.Label21.TabIndex = 312
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Gray
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Controls.Add(Me.btnEnter)
        Me.Panel3.Controls.Add(Me.lblWrong)
        Me.Panel3.Controls.Add(Me.txtPword)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Location = New System.Drawing.Point(347, 104)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(286, 102)
        Me.Panel3.TabIndex = 312
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(177, 71)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 314
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnEnter
        '
        Me.btnEnter.Location = New System.Drawing.Point(51, 71)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(75, 23)
        Me.btnEnter.TabIndex = 313
        Me.btnEnter.Text = "Enter"
        Me.btnEnter.UseVisualStyleBackColor = True
        '
        'lblWrong
        '
        Me.lblWrong.AutoSize = True
        Me.lblWrong.ForeColor = System.Drawing.Color.DarkRed
        Me.lblWrong.Location = New System.Drawing.Point(94, 59)
        Me.lblWrong.Name = "lblWrong"
        Me.lblWrong.Size = New System.Drawing.Size(0, 14)
        Me.lblWrong.TabIndex = 312
        '
        'txtPword
        '
        Me.txtPword.Location = New System.Drawing.Point(119, 24)
        Me.txtPword.Name = "txtPword"
        Me.txtPword.Size = New System.Drawing.Size(150, 22)
        Me.txtPword.TabIndex = 311
        Me.txtPword.UseSystemPasswordChar = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 14)
        Me.Label11.TabIndex = 310
        Me.Label11.Text = "Enter Password :"
        '
        'txtNtAllwdSer
        '
        Me.txtNtAllwdSer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNtAllwdSer.Location = New System.Drawing.Point(461, 189)
        Me.txtNtAllwdSer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtNtAllwdSer.Multiline = True
        Me.txtNtAllwdSer.Name = "txtNtAllwdSer"
        Me.txtNtAllwdSer.Size = New System.Drawing.Size(120, 31)
        Me.txtNtAllwdSer.TabIndex = 266
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(337, 204)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 14)
        Me.Label10.TabIndex = 265
        Me.Label10.Text = "Not Allowed Services :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(752, 382)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(149, 14)
        Me.Label9.TabIndex = 264
        Me.Label9.Text = "Messenger n ZalnoLio :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkGtalk
        '
        Me.chkGtalk.AutoSize = True
        Me.chkGtalk.Location = New System.Drawing.Point(908, 382)
        Me.chkGtalk.Name = "chkGtalk"
        Me.chkGtalk.Size = New System.Drawing.Size(15, 14)
        Me.chkGtalk.TabIndex = 263
        Me.chkGtalk.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(221, 382)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 14)
        Me.Label8.TabIndex = 262
        Me.Label8.Text = "Api :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkApi
        '
        Me.ChkApi.AutoSize = True
        Me.ChkApi.Location = New System.Drawing.Point(262, 382)
        Me.ChkApi.Name = "ChkApi"
        Me.ChkApi.Size = New System.Drawing.Size(15, 14)
        Me.ChkApi.TabIndex = 261
        Me.ChkApi.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(647, 382)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 14)
        Me.Label7.TabIndex = 260
        Me.Label7.Text = "JsonWeb :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkJsonWeb
        '
        Me.ChkJsonWeb.AutoSize = True
        Me.ChkJsonWeb.Location = New System.Drawing.Point(706, 382)
        Me.ChkJsonWeb.Name = "ChkJsonWeb"
        Me.ChkJsonWeb.Size = New System.Drawing.Size(15, 14)
        Me.ChkJsonWeb.TabIndex = 258
        Me.ChkJsonWeb.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(491, 382)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 14)
        Me.Label5.TabIndex = 257
        Me.Label5.Text = "GprsWeb :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button4.Location = New System.Drawing.Point(1255, 38)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(70, 25)
        Me.Button4.TabIndex = 256
        Me.Button4.Text = "Save"
        '
        'ChkGprsWeb
        '
        Me.ChkGprsWeb.AutoSize = True
        Me.ChkGprsWeb.Location = New System.Drawing.Point(557, 382)
        Me.ChkGprsWeb.Name = "ChkGprsWeb"
        Me.ChkGprsWeb.Size = New System.Drawing.Size(15, 14)
        Me.ChkGprsWeb.TabIndex = 255
        Me.ChkGprsWeb.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(344, 382)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 14)
        Me.Label6.TabIndex = 254
        Me.Label6.Text = "GprsApp :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(1233, 13)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(70, 25)
        Me.Button3.TabIndex = 253
        Me.Button3.Text = "Save"
        '
        'ChkGprsApp
        '
        Me.ChkGprsApp.AutoSize = True
        Me.ChkGprsApp.Location = New System.Drawing.Point(408, 382)
        Me.ChkGprsApp.Name = "ChkGprsApp"
        Me.ChkGprsApp.Size = New System.Drawing.Size(15, 14)
        Me.ChkGprsApp.TabIndex = 252
        Me.ChkGprsApp.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(76, 382)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 14)
        Me.Label4.TabIndex = 251
        Me.Label4.Text = "Sms :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkSms
        '
        Me.ChkSms.AutoSize = True
        Me.ChkSms.Location = New System.Drawing.Point(117, 382)
        Me.ChkSms.Name = "ChkSms"
        Me.ChkSms.Size = New System.Drawing.Size(15, 14)
        Me.ChkSms.TabIndex = 249
        Me.ChkSms.UseVisualStyleBackColor = True
        '
        'txtAltMobNo
        '
        Me.txtAltMobNo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAltMobNo.Location = New System.Drawing.Point(113, 98)
        Me.txtAltMobNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAltMobNo.MaxLength = 10
        Me.txtAltMobNo.Name = "txtAltMobNo"
        Me.txtAltMobNo.Size = New System.Drawing.Size(142, 21)
        Me.txtAltMobNo.TabIndex = 247
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 101)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 14)
        Me.Label3.TabIndex = 248
        Me.Label3.Text = "Alternate Mobile No :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(380, 126)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 14)
        Me.Label2.TabIndex = 246
        Me.Label2.Text = "Balance Cap :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBalanceCap
        '
        Me.txtBalanceCap.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalanceCap.Location = New System.Drawing.Point(462, 123)
        Me.txtBalanceCap.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtBalanceCap.Name = "txtBalanceCap"
        Me.txtBalanceCap.Size = New System.Drawing.Size(120, 21)
        Me.txtBalanceCap.TabIndex = 245
        '
        'txtAllwdSer
        '
        Me.txtAllwdSer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllwdSer.Location = New System.Drawing.Point(462, 153)
        Me.txtAllwdSer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllwdSer.Multiline = True
        Me.txtAllwdSer.Name = "txtAllwdSer"
        Me.txtAllwdSer.Size = New System.Drawing.Size(120, 31)
        Me.txtAllwdSer.TabIndex = 244
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(355, 153)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 14)
        Me.Label1.TabIndex = 243
        Me.Label1.Text = "Allowed Services :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbParent
        '
        Me.cmbParent.FormattingEnabled = True
        Me.cmbParent.Location = New System.Drawing.Point(461, 70)
        Me.cmbParent.Name = "cmbParent"
        Me.cmbParent.Size = New System.Drawing.Size(121, 22)
        Me.cmbParent.TabIndex = 242
        '
        'btnReset
        '
        Me.btnReset.BackColor = System.Drawing.Color.Beige
        Me.btnReset.Location = New System.Drawing.Point(898, 165)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 23)
        Me.btnReset.TabIndex = 241
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'lblcount
        '
        Me.lblcount.AutoSize = True
        Me.lblcount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcount.Location = New System.Drawing.Point(810, 252)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 13)
        Me.lblcount.TabIndex = 240
        Me.lblcount.Text = "<>"
        '
        'btnexport
        '
        Me.btnexport.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnexport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnexport.Location = New System.Drawing.Point(822, 164)
        Me.btnexport.Name = "btnexport"
        Me.btnexport.Size = New System.Drawing.Size(70, 25)
        Me.btnexport.TabIndex = 19
        Me.btnexport.Text = "Export"
        '
        'btnsrch
        '
        Me.btnsrch.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnsrch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnsrch.Location = New System.Drawing.Point(746, 164)
        Me.btnsrch.Name = "btnsrch"
        Me.btnsrch.Size = New System.Drawing.Size(70, 25)
        Me.btnsrch.TabIndex = 18
        Me.btnsrch.Text = "Search"
        '
        'txtuser
        '
        Me.txtuser.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtuser.Location = New System.Drawing.Point(113, 17)
        Me.txtuser.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtuser.Name = "txtuser"
        Me.txtuser.Size = New System.Drawing.Size(142, 21)
        Me.txtuser.TabIndex = 0
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(388, 20)
        Me.Label53.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(66, 14)
        Me.Label53.TabIndex = 184
        Me.Label53.Text = "FailAttempt :"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtpass
        '
        Me.txtpass.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpass.Location = New System.Drawing.Point(113, 44)
        Me.txtpass.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtpass.Name = "txtpass"
        Me.txtpass.ReadOnly = True
        Me.txtpass.Size = New System.Drawing.Size(142, 21)
        Me.txtpass.TabIndex = 1
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(76, 213)
        Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(34, 14)
        Me.Label52.TabIndex = 183
        Me.Label52.Text = "Limit :"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtmobile
        '
        Me.txtmobile.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmobile.Location = New System.Drawing.Point(113, 71)
        Me.txtmobile.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtmobile.MaxLength = 10
        Me.txtmobile.Name = "txtmobile"
        Me.txtmobile.Size = New System.Drawing.Size(142, 21)
        Me.txtmobile.TabIndex = 2
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(391, 47)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(63, 14)
        Me.Label54.TabIndex = 185
        Me.Label54.Text = "TypeName :"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtpin
        '
        Me.txtpin.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpin.Location = New System.Drawing.Point(113, 127)
        Me.txtpin.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtpin.Name = "txtpin"
        Me.txtpin.Size = New System.Drawing.Size(142, 21)
        Me.txtpin.TabIndex = 3
        '
        'cmbTypeName
        '
        Me.cmbTypeName.FormattingEnabled = True
        Me.cmbTypeName.Items.AddRange(New Object() {"Admin", "Dealer", "Distributor", "User"})
        Me.cmbTypeName.Location = New System.Drawing.Point(461, 44)
        Me.cmbTypeName.Name = "cmbTypeName"
        Me.cmbTypeName.Size = New System.Drawing.Size(121, 22)
        Me.cmbTypeName.TabIndex = 8
        '
        'txtFailAttempt
        '
        Me.txtFailAttempt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFailAttempt.Location = New System.Drawing.Point(462, 17)
        Me.txtFailAttempt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFailAttempt.Name = "txtFailAttempt"
        Me.txtFailAttempt.Size = New System.Drawing.Size(120, 21)
        Me.txtFailAttempt.TabIndex = 7
        Me.txtFailAttempt.Text = "0"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(47, 20)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(63, 14)
        Me.Label45.TabIndex = 176
        Me.Label45.Text = "UserName :"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtlimit
        '
        Me.txtlimit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtlimit.Location = New System.Drawing.Point(113, 210)
        Me.txtlimit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtlimit.Name = "txtlimit"
        Me.txtlimit.Size = New System.Drawing.Size(142, 21)
        Me.txtlimit.TabIndex = 6
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(62, 47)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(48, 14)
        Me.Label46.TabIndex = 177
        Me.Label46.Text = "User ID :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(410, 74)
        Me.Label55.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(44, 14)
        Me.Label55.TabIndex = 186
        Me.Label55.Text = "Parent :"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(51, 74)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(59, 14)
        Me.Label47.TabIndex = 178
        Me.Label47.Text = "Mobile No :"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtemail
        '
        Me.txtemail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemail.Location = New System.Drawing.Point(113, 182)
        Me.txtemail.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(142, 21)
        Me.txtemail.TabIndex = 5
        '
        'chkDoAccnt
        '
        Me.chkDoAccnt.AutoSize = True
        Me.chkDoAccnt.Location = New System.Drawing.Point(458, 346)
        Me.chkDoAccnt.Name = "chkDoAccnt"
        Me.chkDoAccnt.Size = New System.Drawing.Size(15, 14)
        Me.chkDoAccnt.TabIndex = 12
        Me.chkDoAccnt.UseVisualStyleBackColor = True
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(73, 182)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(37, 14)
        Me.Label51.TabIndex = 182
        Me.Label51.Text = "Email :"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(83, 130)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(27, 14)
        Me.Label48.TabIndex = 179
        Me.Label48.Text = "Pin :"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(79, 157)
        Me.Label50.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(31, 14)
        Me.Label50.TabIndex = 181
        Me.Label50.Text = "City :"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtbalance
        '
        Me.txtbalance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbalance.Location = New System.Drawing.Point(462, 98)
        Me.txtbalance.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtbalance.Name = "txtbalance"
        Me.txtbalance.Size = New System.Drawing.Size(120, 21)
        Me.txtbalance.TabIndex = 10
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(507, 346)
        Me.Label56.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(52, 14)
        Me.Label56.TabIndex = 187
        Me.Label56.Text = "IsActive :"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(402, 101)
        Me.Label49.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(52, 14)
        Me.Label49.TabIndex = 180
        Me.Label49.Text = "Balance :"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtcity
        '
        Me.txtcity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcity.Location = New System.Drawing.Point(113, 154)
        Me.txtcity.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(142, 21)
        Me.txtcity.TabIndex = 4
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(370, 346)
        Me.Label57.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(81, 14)
        Me.Label57.TabIndex = 188
        Me.Label57.Text = "DoAccounting :"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(822, 102)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdcancel.TabIndex = 17
        Me.cmdcancel.Text = "Cancel"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(755, 39)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(70, 25)
        Me.cmdadd.TabIndex = 13
        Me.cmdadd.Text = "Add"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(889, 38)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(70, 25)
        Me.cmdsave.TabIndex = 15
        Me.cmdsave.Text = "Save"
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(822, 14)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(70, 25)
        Me.cmdedit.TabIndex = 14
        Me.cmdedit.Text = "Edit"
        '
        'chkIsActive
        '
        Me.chkIsActive.AutoSize = True
        Me.chkIsActive.Location = New System.Drawing.Point(566, 346)
        Me.chkIsActive.Name = "chkIsActive"
        Me.chkIsActive.Size = New System.Drawing.Size(15, 14)
        Me.chkIsActive.TabIndex = 11
        Me.chkIsActive.UseVisualStyleBackColor = True
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(822, 63)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(70, 25)
        Me.cmddelete.TabIndex = 16
        Me.cmddelete.Text = "Delete"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(590, 123)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(98, 14)
        Me.Label36.TabIndex = 323
        Me.Label36.Text = "DMT Balance Cap :"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label36.Visible = False
        '
        'txtDmt_Bal_Cap
        '
        Me.txtDmt_Bal_Cap.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDmt_Bal_Cap.Location = New System.Drawing.Point(696, 120)
        Me.txtDmt_Bal_Cap.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDmt_Bal_Cap.Name = "txtDmt_Bal_Cap"
        Me.txtDmt_Bal_Cap.Size = New System.Drawing.Size(120, 21)
        Me.txtDmt_Bal_Cap.TabIndex = 322
        Me.txtDmt_Bal_Cap.Visible = False
        '
        'txtDmtBalance
        '
        Me.txtDmtBalance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDmtBalance.Location = New System.Drawing.Point(695, 93)
        Me.txtDmtBalance.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDmtBalance.Name = "txtDmtBalance"
        Me.txtDmtBalance.Size = New System.Drawing.Size(120, 21)
        Me.txtDmtBalance.TabIndex = 320
        Me.txtDmtBalance.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(611, 96)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(76, 14)
        Me.Label35.TabIndex = 321
        Me.Label35.Text = "DMT Balance :"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label35.Visible = False
        '
        'pnlAdvanceSetting
        '
        Me.pnlAdvanceSetting.BackColor = System.Drawing.Color.Beige
        Me.pnlAdvanceSetting.Controls.Add(Me.GroupBox1)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label34)
        Me.pnlAdvanceSetting.Controls.Add(Me.txtAdvFailAttempt)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label33)
        Me.pnlAdvanceSetting.Controls.Add(Me.txtAdvBalCap)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label32)
        Me.pnlAdvanceSetting.Controls.Add(Me.txtAdvLimit)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label30)
        Me.pnlAdvanceSetting.Controls.Add(Me.chkAdvMessenger)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label31)
        Me.pnlAdvanceSetting.Controls.Add(Me.chkAdvJson)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label29)
        Me.pnlAdvanceSetting.Controls.Add(Me.chkAdvGprsWeb)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label28)
        Me.pnlAdvanceSetting.Controls.Add(Me.chkAdvGprs)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label27)
        Me.pnlAdvanceSetting.Controls.Add(Me.chkAdvApi)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label26)
        Me.pnlAdvanceSetting.Controls.Add(Me.chkAdvSms)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label25)
        Me.pnlAdvanceSetting.Controls.Add(Me.cmbadvUser)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label22)
        Me.pnlAdvanceSetting.Controls.Add(Me.cmbadvDeal)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label13)
        Me.pnlAdvanceSetting.Controls.Add(Me.cmbadvDis)
        Me.pnlAdvanceSetting.Controls.Add(Me.chkAdvDoAcc)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label14)
        Me.pnlAdvanceSetting.Controls.Add(Me.chkAdvIsActive)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label23)
        Me.pnlAdvanceSetting.Controls.Add(Me.Label24)
        Me.pnlAdvanceSetting.Controls.Add(Me.cmbadvAdmin)
        Me.pnlAdvanceSetting.Controls.Add(Me.btnAdvCancel)
        Me.pnlAdvanceSetting.Controls.Add(Me.btnAdvUpdatetoAll)
        Me.pnlAdvanceSetting.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAdvanceSetting.Location = New System.Drawing.Point(285, 425)
        Me.pnlAdvanceSetting.Name = "pnlAdvanceSetting"
        Me.pnlAdvanceSetting.Size = New System.Drawing.Size(564, 239)
        Me.pnlAdvanceSetting.TabIndex = 267
        Me.pnlAdvanceSetting.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.DarkGray
        Me.GroupBox1.Controls.Add(Me.rdbFalse)
        Me.GroupBox1.Controls.Add(Me.rdbTrue)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 134)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(137, 77)
        Me.GroupBox1.TabIndex = 337
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mode"
        '
        'rdbFalse
        '
        Me.rdbFalse.AutoSize = True
        Me.rdbFalse.Location = New System.Drawing.Point(6, 48)
        Me.rdbFalse.Name = "rdbFalse"
        Me.rdbFalse.Size = New System.Drawing.Size(120, 17)
        Me.rdbFalse.TabIndex = 342
        Me.rdbFalse.TabStop = True
        Me.rdbFalse.Text = "Change To False"
        Me.rdbFalse.UseVisualStyleBackColor = True
        '
        'rdbTrue
        '
        Me.rdbTrue.AutoSize = True
        Me.rdbTrue.Location = New System.Drawing.Point(6, 19)
        Me.rdbTrue.Name = "rdbTrue"
        Me.rdbTrue.Size = New System.Drawing.Size(117, 17)
        Me.rdbTrue.TabIndex = 341
        Me.rdbTrue.TabStop = True
        Me.rdbTrue.Text = "Change To True"
        Me.rdbTrue.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(22, 103)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(66, 14)
        Me.Label34.TabIndex = 332
        Me.Label34.Text = "FailAttempt :"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAdvFailAttempt
        '
        Me.txtAdvFailAttempt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdvFailAttempt.Location = New System.Drawing.Point(92, 100)
        Me.txtAdvFailAttempt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAdvFailAttempt.Name = "txtAdvFailAttempt"
        Me.txtAdvFailAttempt.Size = New System.Drawing.Size(132, 21)
        Me.txtAdvFailAttempt.TabIndex = 331
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(296, 76)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(71, 14)
        Me.Label33.TabIndex = 330
        Me.Label33.Text = "BalanceCap :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAdvBalCap
        '
        Me.txtAdvBalCap.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdvBalCap.Location = New System.Drawing.Point(369, 73)
        Me.txtAdvBalCap.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAdvBalCap.Name = "txtAdvBalCap"
        Me.txtAdvBalCap.Size = New System.Drawing.Size(132, 21)
        Me.txtAdvBalCap.TabIndex = 329
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(54, 77)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(34, 14)
        Me.Label32.TabIndex = 328
        Me.Label32.Text = "Limit :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAdvLimit
        '
        Me.txtAdvLimit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdvLimit.Location = New System.Drawing.Point(91, 73)
        Me.txtAdvLimit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAdvLimit.Name = "txtAdvLimit"
        Me.txtAdvLimit.Size = New System.Drawing.Size(132, 21)
        Me.txtAdvLimit.TabIndex = 327
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(263, 180)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(67, 14)
        Me.Label30.TabIndex = 326
        Me.Label30.Text = "Messenger :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAdvMessenger
        '
        Me.chkAdvMessenger.AutoSize = True
        Me.chkAdvMessenger.Location = New System.Drawing.Point(334, 180)
        Me.chkAdvMessenger.Name = "chkAdvMessenger"
        Me.chkAdvMessenger.Size = New System.Drawing.Size(15, 14)
        Me.chkAdvMessenger.TabIndex = 325
        Me.chkAdvMessenger.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(156, 180)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(58, 14)
        Me.Label31.TabIndex = 324
        Me.Label31.Text = "JsonWeb :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAdvJson
        '
        Me.chkAdvJson.AutoSize = True
        Me.chkAdvJson.Location = New System.Drawing.Point(215, 180)
        Me.chkAdvJson.Name = "chkAdvJson"
        Me.chkAdvJson.Size = New System.Drawing.Size(15, 14)
        Me.chkAdvJson.TabIndex = 323
        Me.chkAdvJson.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(444, 180)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(59, 14)
        Me.Label29.TabIndex = 322
        Me.Label29.Text = "GprsWeb :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAdvGprsWeb
        '
        Me.chkAdvGprsWeb.AutoSize = True
        Me.chkAdvGprsWeb.Location = New System.Drawing.Point(506, 180)
        Me.chkAdvGprsWeb.Name = "chkAdvGprsWeb"
        Me.chkAdvGprsWeb.Size = New System.Drawing.Size(15, 14)
        Me.chkAdvGprsWeb.TabIndex = 321
        Me.chkAdvGprsWeb.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(359, 180)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 14)
        Me.Label28.TabIndex = 320
        Me.Label28.Text = "GprsApp :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAdvGprs
        '
        Me.chkAdvGprs.AutoSize = True
        Me.chkAdvGprs.Location = New System.Drawing.Point(416, 181)
        Me.chkAdvGprs.Name = "chkAdvGprs"
        Me.chkAdvGprs.Size = New System.Drawing.Size(15, 14)
        Me.chkAdvGprs.TabIndex = 319
        Me.chkAdvGprs.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(474, 150)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(29, 14)
        Me.Label27.TabIndex = 264
        Me.Label27.Text = "Api :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAdvApi
        '
        Me.chkAdvApi.AutoSize = True
        Me.chkAdvApi.Location = New System.Drawing.Point(506, 150)
        Me.chkAdvApi.Name = "chkAdvApi"
        Me.chkAdvApi.Size = New System.Drawing.Size(15, 14)
        Me.chkAdvApi.TabIndex = 263
        Me.chkAdvApi.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(380, 149)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 14)
        Me.Label26.TabIndex = 253
        Me.Label26.Text = "Sms :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAdvSms
        '
        Me.chkAdvSms.AutoSize = True
        Me.chkAdvSms.Location = New System.Drawing.Point(414, 150)
        Me.chkAdvSms.Name = "chkAdvSms"
        Me.chkAdvSms.Size = New System.Drawing.Size(15, 14)
        Me.chkAdvSms.TabIndex = 252
        Me.chkAdvSms.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(324, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(42, 13)
        Me.Label25.TabIndex = 245
        Me.Label25.Text = "User :"
        '
        'cmbadvUser
        '
        Me.cmbadvUser.FormattingEnabled = True
        Me.cmbadvUser.ItemHeight = 13
        Me.cmbadvUser.Items.AddRange(New Object() {"All"})
        Me.cmbadvUser.Location = New System.Drawing.Point(369, 45)
        Me.cmbadvUser.Name = "cmbadvUser"
        Me.cmbadvUser.Size = New System.Drawing.Size(131, 21)
        Me.cmbadvUser.TabIndex = 244
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(313, 17)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(54, 13)
        Me.Label22.TabIndex = 243
        Me.Label22.Text = "Dealer :"
        '
        'cmbadvDeal
        '
        Me.cmbadvDeal.FormattingEnabled = True
        Me.cmbadvDeal.ItemHeight = 13
        Me.cmbadvDeal.Items.AddRange(New Object() {"All"})
        Me.cmbadvDeal.Location = New System.Drawing.Point(369, 14)
        Me.cmbadvDeal.Name = "cmbadvDeal"
        Me.cmbadvDeal.Size = New System.Drawing.Size(131, 21)
        Me.cmbadvDeal.TabIndex = 242
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 13)
        Me.Label13.TabIndex = 241
        Me.Label13.Text = "Distributor :"
        '
        'cmbadvDis
        '
        Me.cmbadvDis.FormattingEnabled = True
        Me.cmbadvDis.ItemHeight = 13
        Me.cmbadvDis.Items.AddRange(New Object() {"All"})
        Me.cmbadvDis.Location = New System.Drawing.Point(92, 46)
        Me.cmbadvDis.Name = "cmbadvDis"
        Me.cmbadvDis.Size = New System.Drawing.Size(131, 21)
        Me.cmbadvDis.TabIndex = 240
        '
        'chkAdvDoAcc
        '
        Me.chkAdvDoAcc.AutoSize = True
        Me.chkAdvDoAcc.Location = New System.Drawing.Point(334, 150)
        Me.chkAdvDoAcc.Name = "chkAdvDoAcc"
        Me.chkAdvDoAcc.Size = New System.Drawing.Size(15, 14)
        Me.chkAdvDoAcc.TabIndex = 26
        Me.chkAdvDoAcc.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(250, 149)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 14)
        Me.Label14.TabIndex = 239
        Me.Label14.Text = "DoAccounting :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAdvIsActive
        '
        Me.chkAdvIsActive.AutoSize = True
        Me.chkAdvIsActive.Location = New System.Drawing.Point(215, 150)
        Me.chkAdvIsActive.Name = "chkAdvIsActive"
        Me.chkAdvIsActive.Size = New System.Drawing.Size(15, 14)
        Me.chkAdvIsActive.TabIndex = 25
        Me.chkAdvIsActive.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(160, 149)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(52, 14)
        Me.Label23.TabIndex = 238
        Me.Label23.Text = "IsActive :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(36, 17)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 13)
        Me.Label24.TabIndex = 232
        Me.Label24.Text = "Admin :"
        '
        'cmbadvAdmin
        '
        Me.cmbadvAdmin.FormattingEnabled = True
        Me.cmbadvAdmin.ItemHeight = 13
        Me.cmbadvAdmin.Items.AddRange(New Object() {"All"})
        Me.cmbadvAdmin.Location = New System.Drawing.Point(92, 14)
        Me.cmbadvAdmin.Name = "cmbadvAdmin"
        Me.cmbadvAdmin.Size = New System.Drawing.Size(131, 21)
        Me.cmbadvAdmin.TabIndex = 23
        '
        'btnAdvCancel
        '
        Me.btnAdvCancel.Location = New System.Drawing.Point(394, 210)
        Me.btnAdvCancel.Name = "btnAdvCancel"
        Me.btnAdvCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnAdvCancel.TabIndex = 29
        Me.btnAdvCancel.Text = "Cancel"
        Me.btnAdvCancel.UseVisualStyleBackColor = True
        '
        'btnAdvUpdatetoAll
        '
        Me.btnAdvUpdatetoAll.Location = New System.Drawing.Point(56, 210)
        Me.btnAdvUpdatetoAll.Name = "btnAdvUpdatetoAll"
        Me.btnAdvUpdatetoAll.Size = New System.Drawing.Size(97, 23)
        Me.btnAdvUpdatetoAll.TabIndex = 27
        Me.btnAdvUpdatetoAll.Text = "Update To All"
        Me.btnAdvUpdatetoAll.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(55, 240)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(55, 14)
        Me.Label39.TabIndex = 326
        Me.Label39.Text = "Address :"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(113, 237)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(200, 96)
        Me.txtAddress.TabIndex = 327
        Me.txtAddress.Text = ""
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(23, 341)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(88, 14)
        Me.Label40.TabIndex = 329
        Me.Label40.Text = "Company Name :"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCompany
        '
        Me.txtCompany.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(113, 338)
        Me.txtCompany.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(142, 21)
        Me.txtCompany.TabIndex = 328
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(411, 229)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(49, 14)
        Me.Label41.TabIndex = 331
        Me.Label41.Text = "PAN No :"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPan
        '
        Me.txtPan.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPan.Location = New System.Drawing.Point(462, 226)
        Me.txtPan.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPan.Name = "txtPan"
        Me.txtPan.Size = New System.Drawing.Size(142, 21)
        Me.txtPan.TabIndex = 330
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(410, 256)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(50, 14)
        Me.Label43.TabIndex = 333
        Me.Label43.Text = "GST No :"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtGst
        '
        Me.txtGst.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGst.Location = New System.Drawing.Point(461, 253)
        Me.txtGst.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGst.Name = "txtGst"
        Me.txtGst.Size = New System.Drawing.Size(142, 21)
        Me.txtGst.TabIndex = 332
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(390, 283)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(71, 14)
        Me.Label44.TabIndex = 335
        Me.Label44.Text = "Aadhaar No :"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAadhar
        '
        Me.txtAadhar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAadhar.Location = New System.Drawing.Point(462, 280)
        Me.txtAadhar.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAadhar.Name = "txtAadhar"
        Me.txtAadhar.Size = New System.Drawing.Size(142, 21)
        Me.txtAadhar.TabIndex = 334
        '
        'frmUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(1016, 705)
        Me.Controls.Add(Me.pnlAdvanceSetting)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.dguser)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Management"
        CType(Me.dguser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panellbl.ResumeLayout(False)
        Me.Panellbl.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlAdvanceSetting.ResumeLayout(False)
        Me.pnlAdvanceSetting.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
