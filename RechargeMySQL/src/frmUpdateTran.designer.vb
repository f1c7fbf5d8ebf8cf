Partial Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateTran))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.deletetool = New System.Windows.Forms.ToolStripButton()
        Me.serachtool = New System.Windows.Forms.ToolStripButton()
        Me.markreadtool = New System.Windows.Forms.ToolStripButton()
        Me.exporttool = New System.Windows.Forms.ToolStripButton()
        Me.canceltool = New System.Windows.Forms.ToolStripButton()
        Me.counttool = New System.Windows.Forms.ToolStripButton()
        Me.SrchInbox = New System.Windows.Forms.ToolStripButton()
        Me.alltool = New System.Windows.Forms.ToolStripButton()
        Me.btnSwitch = New System.Windows.Forms.ToolStripButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.btnPending = New System.Windows.Forms.Button()
        Me.btnSuc = New System.Windows.Forms.Button()
        Me.btnTimeOut = New System.Windows.Forms.Button()
        Me.btnDiscard = New System.Windows.Forms.Button()
        Me.btnFail = New System.Windows.Forms.Button()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.btnSyn = New System.Windows.Forms.Button()
        Me.TimerRechargeInfo = New System.Windows.Forms.Timer(Me.components)
        Me.btnAuto5 = New System.Windows.Forms.Button()
        Me.btnAuto4 = New System.Windows.Forms.Button()
        Me.btnAuto6 = New System.Windows.Forms.Button()
        Me.txtmessage = New System.Windows.Forms.RichTextBox()
        Me.btnInpToSuccess = New System.Windows.Forms.Button()
        Me.btnInProcess = New System.Windows.Forms.Button()
        Me.btnReProcess = New System.Windows.Forms.Button()
        Me.btnInpToTimeout = New System.Windows.Forms.Button()
        Me.btnResendFail = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnFtoSwithNotify = New System.Windows.Forms.Button()
        Me.btnStoFwithNotify = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnFtoSwithOutNotify = New System.Windows.Forms.Button()
        Me.btnStoFwithOutNotify = New System.Windows.Forms.Button()
        Me.btnOnlyStatusChange = New System.Windows.Forms.Button()
        Me.cmdlast = New System.Windows.Forms.Button()
        Me.cmdnext = New System.Windows.Forms.Button()
        Me.cmdprevious = New System.Windows.Forms.Button()
        Me.cmdfirst = New System.Windows.Forms.Button()
        Me.lblrec = New System.Windows.Forms.Label()
        Me.lblcnt = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.txtMob = New System.Windows.Forms.TextBox()
        Me.cmbUser = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbsertype = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbservice = New System.Windows.Forms.ComboBox()
        Me.cmdreset = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtdtto = New System.Windows.Forms.TextBox()
        Me.txtdtfrom = New System.Windows.Forms.TextBox()
        Me.dtpto = New System.Windows.Forms.DateTimePicker()
        Me.dtpfrom = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdsearch = New System.Windows.Forms.Button()
        Me.dgvRecharge = New System.Windows.Forms.DataGridView()
        Me.GbTxidMain = New System.Windows.Forms.GroupBox()
        Me.txtTransMain = New System.Windows.Forms.TextBox()
        Me.Label230 = New System.Windows.Forms.Label()
        Me.btnTransMainCancel = New System.Windows.Forms.Button()
        Me.btnTransMain = New System.Windows.Forms.Button()
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AutoNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mob = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Typ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chnnl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChnnlBal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SimBall = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReqDur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RespDur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProcTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SimTransId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TranId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClntTransId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SmsTxt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SmsFrm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CurTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Uname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SimorSms = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SndSms = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Smsto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RepCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Source = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IpAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Auth_Key = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.dgvRecharge,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GbTxidMain.SuspendLayout
        Me.SuspendLayout
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "arrow-down.gif")
        Me.ImageList1.Images.SetKeyName(1, "arrow-up.gif")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.deletetool, Me.serachtool, Me.markreadtool, Me.exporttool, Me.canceltool, Me.counttool, Me.SrchInbox, Me.alltool, Me.btnSwitch})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1054, 25)
        Me.ToolStrip1.TabIndex = 16
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'deletetool
        '
        Me.deletetool.Image = My.Resources.Resources.Document_Delete
        Me.deletetool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.deletetool.Name = "deletetool"
        Me.deletetool.Size = New System.Drawing.Size(60, 22)
        Me.deletetool.Text = "Delete"
        '
        'serachtool
        '
        Me.serachtool.Image = CType(resources.GetObject("serachtool.Image"),System.Drawing.Image)
        Me.serachtool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.serachtool.Name = "serachtool"
        Me.serachtool.Size = New System.Drawing.Size(62, 22)
        Me.serachtool.Text = "Search"
        '
        'markreadtool
        '
        Me.markreadtool.Image = My.Resources.Resources.MarkRead
        Me.markreadtool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.markreadtool.Name = "markreadtool"
        Me.markreadtool.Size = New System.Drawing.Size(97, 22)
        Me.markreadtool.Text = "Mark as Read"
        Me.markreadtool.Visible = false
        '
        'exporttool
        '
        Me.exporttool.Image = My.Resources.Resources.Export
        Me.exporttool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.exporttool.Name = "exporttool"
        Me.exporttool.Size = New System.Drawing.Size(60, 22)
        Me.exporttool.Text = "Export"
        '
        'canceltool
        '
        Me.canceltool.Image = My.Resources.Resources.Document_Cancel
        Me.canceltool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.canceltool.Name = "canceltool"
        Me.canceltool.Size = New System.Drawing.Size(63, 22)
        Me.canceltool.Text = "Cancel"
        '
        'counttool
        '
        Me.counttool.Image = CType(resources.GetObject("counttool.Image"),System.Drawing.Image)
        Me.counttool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.counttool.Name = "counttool"
        Me.counttool.Size = New System.Drawing.Size(60, 22)
        Me.counttool.Text = "Count"
        Me.counttool.Visible = False
        '
        'SrchInbox
        '
        Me.SrchInbox.Image = CType(resources.GetObject("SrchInbox.Image"),System.Drawing.Image)
        Me.SrchInbox.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SrchInbox.Name = "SrchInbox"
        Me.SrchInbox.Size = New System.Drawing.Size(101, 22)
        Me.SrchInbox.Text = "SearchInInbox"
        '
        'alltool
        '
        Me.alltool.Image = CType(resources.GetObject("alltool.Image"),System.Drawing.Image)
        Me.alltool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.alltool.Name = "alltool"
        Me.alltool.Size = New System.Drawing.Size(41, 22)
        Me.alltool.Text = "All"
        '
        'btnSwitch
        '
        Me.btnSwitch.ForeColor = System.Drawing.Color.Maroon
        Me.btnSwitch.Image = CType(resources.GetObject("btnSwitch.Image"),System.Drawing.Image)
        Me.btnSwitch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(129, 22)
        Me.btnSwitch.Text = "Switch To Archived"
        '
        'cmdclose
        '
        Me.cmdclose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.Location = New System.Drawing.Point(447, 652)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 27
        Me.cmdclose.Text = "Close"
        '
        'btnPending
        '
        Me.btnPending.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPending.Location = New System.Drawing.Point(29, 507)
        Me.btnPending.Name = "btnPending"
        Me.btnPending.Size = New System.Drawing.Size(106, 23)
        Me.btnPending.TabIndex = 28
        Me.btnPending.Text = "Pending"
        Me.btnPending.UseVisualStyleBackColor = true
        '
        'btnSuc
        '
        Me.btnSuc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSuc.Location = New System.Drawing.Point(141, 507)
        Me.btnSuc.Name = "btnSuc"
        Me.btnSuc.Size = New System.Drawing.Size(95, 23)
        Me.btnSuc.TabIndex = 29
        Me.btnSuc.Text = "Success"
        Me.btnSuc.UseVisualStyleBackColor = true
        '
        'btnTimeOut
        '
        Me.btnTimeOut.Enabled = false
        Me.btnTimeOut.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTimeOut.Location = New System.Drawing.Point(804, 673)
        Me.btnTimeOut.Name = "btnTimeOut"
        Me.btnTimeOut.Size = New System.Drawing.Size(102, 23)
        Me.btnTimeOut.TabIndex = 30
        Me.btnTimeOut.Text = "Time Out"
        Me.btnTimeOut.UseVisualStyleBackColor = true
        Me.btnTimeOut.Visible = false
        '
        'btnDiscard
        '
        Me.btnDiscard.Enabled = false
        Me.btnDiscard.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDiscard.Location = New System.Drawing.Point(788, 673)
        Me.btnDiscard.Name = "btnDiscard"
        Me.btnDiscard.Size = New System.Drawing.Size(100, 23)
        Me.btnDiscard.TabIndex = 31
        Me.btnDiscard.Text = "Discarded"
        Me.btnDiscard.UseVisualStyleBackColor = true
        Me.btnDiscard.Visible = false
        '
        'btnFail
        '
        Me.btnFail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFail.Location = New System.Drawing.Point(245, 507)
        Me.btnFail.Name = "btnFail"
        Me.btnFail.Size = New System.Drawing.Size(105, 23)
        Me.btnFail.TabIndex = 32
        Me.btnFail.Text = "Failed"
        Me.btnFail.UseVisualStyleBackColor = true
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = true
        Me.lblRecords.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecords.Location = New System.Drawing.Point(910, 438)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(0, 13)
        Me.lblRecords.TabIndex = 238
        Me.lblRecords.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSyn
        '
        Me.btnSyn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSyn.Location = New System.Drawing.Point(29, 554)
        Me.btnSyn.Name = "btnSyn"
        Me.btnSyn.Size = New System.Drawing.Size(121, 23)
        Me.btnSyn.TabIndex = 239
        Me.btnSyn.Text = "Auto Correction 1"
        Me.btnSyn.UseVisualStyleBackColor = true
        '
        'TimerRechargeInfo
        '
        Me.TimerRechargeInfo.Interval = 1000
        '
        'btnAuto5
        '
        Me.btnAuto5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuto5.Location = New System.Drawing.Point(29, 598)
        Me.btnAuto5.Name = "btnAuto5"
        Me.btnAuto5.Size = New System.Drawing.Size(121, 23)
        Me.btnAuto5.TabIndex = 240
        Me.btnAuto5.Text = "Auto Correction 3"
        Me.btnAuto5.UseVisualStyleBackColor = true
        '
        'btnAuto4
        '
        Me.btnAuto4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuto4.Location = New System.Drawing.Point(176, 554)
        Me.btnAuto4.Name = "btnAuto4"
        Me.btnAuto4.Size = New System.Drawing.Size(121, 23)
        Me.btnAuto4.TabIndex = 241
        Me.btnAuto4.Text = "Auto Correction 2"
        Me.btnAuto4.UseVisualStyleBackColor = true
        '
        'btnAuto6
        '
        Me.btnAuto6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuto6.Location = New System.Drawing.Point(176, 598)
        Me.btnAuto6.Name = "btnAuto6"
        Me.btnAuto6.Size = New System.Drawing.Size(121, 23)
        Me.btnAuto6.TabIndex = 242
        Me.btnAuto6.Text = "Auto Correction 4"
        Me.btnAuto6.UseVisualStyleBackColor = true
        '
        'txtmessage
        '
        Me.txtmessage.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmessage.Location = New System.Drawing.Point(29, 438)
        Me.txtmessage.Name = "txtmessage"
        Me.txtmessage.Size = New System.Drawing.Size(851, 63)
        Me.txtmessage.TabIndex = 246
        Me.txtmessage.Text = ""
        '
        'btnInpToSuccess
        '
        Me.btnInpToSuccess.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInpToSuccess.Location = New System.Drawing.Point(780, 673)
        Me.btnInpToSuccess.Name = "btnInpToSuccess"
        Me.btnInpToSuccess.Size = New System.Drawing.Size(143, 23)
        Me.btnInpToSuccess.TabIndex = 249
        Me.btnInpToSuccess.Text = "InProcess To Success"
        Me.btnInpToSuccess.UseVisualStyleBackColor = true
        Me.btnInpToSuccess.Visible = false
        '
        'btnInProcess
        '
        Me.btnInProcess.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInProcess.Location = New System.Drawing.Point(356, 507)
        Me.btnInProcess.Name = "btnInProcess"
        Me.btnInProcess.Size = New System.Drawing.Size(143, 23)
        Me.btnInProcess.TabIndex = 248
        Me.btnInProcess.Text = "InProcess To Failed"
        Me.btnInProcess.UseVisualStyleBackColor = true
        '
        'btnReProcess
        '
        Me.btnReProcess.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReProcess.Location = New System.Drawing.Point(654, 507)
        Me.btnReProcess.Name = "btnReProcess"
        Me.btnReProcess.Size = New System.Drawing.Size(102, 23)
        Me.btnReProcess.TabIndex = 250
        Me.btnReProcess.Text = "ReSend"
        Me.btnReProcess.UseVisualStyleBackColor = true
        '
        'btnInpToTimeout
        '
        Me.btnInpToTimeout.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInpToTimeout.Location = New System.Drawing.Point(505, 507)
        Me.btnInpToTimeout.Name = "btnInpToTimeout"
        Me.btnInpToTimeout.Size = New System.Drawing.Size(143, 23)
        Me.btnInpToTimeout.TabIndex = 251
        Me.btnInpToTimeout.Text = "InProcess To Timeout"
        Me.btnInpToTimeout.UseVisualStyleBackColor = true
        '
        'btnResendFail
        '
        Me.btnResendFail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResendFail.Location = New System.Drawing.Point(762, 507)
        Me.btnResendFail.Name = "btnResendFail"
        Me.btnResendFail.Size = New System.Drawing.Size(118, 23)
        Me.btnResendFail.TabIndex = 252
        Me.btnResendFail.Text = "ReSend Fail"
        Me.btnResendFail.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnFtoSwithNotify)
        Me.GroupBox1.Controls.Add(Me.btnStoFwithNotify)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(541, 554)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 87)
        Me.GroupBox1.TabIndex = 253
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "With Notification"
        '
        'btnFtoSwithNotify
        '
        Me.btnFtoSwithNotify.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFtoSwithNotify.Location = New System.Drawing.Point(142, 40)
        Me.btnFtoSwithNotify.Name = "btnFtoSwithNotify"
        Me.btnFtoSwithNotify.Size = New System.Drawing.Size(95, 23)
        Me.btnFtoSwithNotify.TabIndex = 31
        Me.btnFtoSwithNotify.Text = "F To S"
        Me.btnFtoSwithNotify.UseVisualStyleBackColor = true
        '
        'btnStoFwithNotify
        '
        Me.btnStoFwithNotify.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStoFwithNotify.Location = New System.Drawing.Point(11, 40)
        Me.btnStoFwithNotify.Name = "btnStoFwithNotify"
        Me.btnStoFwithNotify.Size = New System.Drawing.Size(95, 23)
        Me.btnStoFwithNotify.TabIndex = 30
        Me.btnStoFwithNotify.Text = "S To F"
        Me.btnStoFwithNotify.UseVisualStyleBackColor = true
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnFtoSwithOutNotify)
        Me.GroupBox2.Controls.Add(Me.btnStoFwithOutNotify)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(795, 554)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(247, 87)
        Me.GroupBox2.TabIndex = 254
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "WithOut Notification"
        '
        'btnFtoSwithOutNotify
        '
        Me.btnFtoSwithOutNotify.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFtoSwithOutNotify.Location = New System.Drawing.Point(139, 40)
        Me.btnFtoSwithOutNotify.Name = "btnFtoSwithOutNotify"
        Me.btnFtoSwithOutNotify.Size = New System.Drawing.Size(95, 23)
        Me.btnFtoSwithOutNotify.TabIndex = 33
        Me.btnFtoSwithOutNotify.Text = "F To S"
        Me.btnFtoSwithOutNotify.UseVisualStyleBackColor = true
        '
        'btnStoFwithOutNotify
        '
        Me.btnStoFwithOutNotify.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStoFwithOutNotify.Location = New System.Drawing.Point(8, 40)
        Me.btnStoFwithOutNotify.Name = "btnStoFwithOutNotify"
        Me.btnStoFwithOutNotify.Size = New System.Drawing.Size(95, 23)
        Me.btnStoFwithOutNotify.TabIndex = 32
        Me.btnStoFwithOutNotify.Text = "S To F"
        Me.btnStoFwithOutNotify.UseVisualStyleBackColor = true
        '
        'btnOnlyStatusChange
        '
        Me.btnOnlyStatusChange.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOnlyStatusChange.Location = New System.Drawing.Point(886, 496)
        Me.btnOnlyStatusChange.Name = "btnOnlyStatusChange"
        Me.btnOnlyStatusChange.Size = New System.Drawing.Size(156, 34)
        Me.btnOnlyStatusChange.TabIndex = 255
        Me.btnOnlyStatusChange.Text = "Only Status Change "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Inprocess To Timeout"
        Me.btnOnlyStatusChange.UseVisualStyleBackColor = true
        '
        'cmdlast
        '
        Me.cmdlast.BackgroundImage = CType(resources.GetObject("cmdlast.BackgroundImage"),System.Drawing.Image)
        Me.cmdlast.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdlast.Location = New System.Drawing.Point(1013, 17)
        Me.cmdlast.Name = "cmdlast"
        Me.cmdlast.Size = New System.Drawing.Size(28, 23)
        Me.cmdlast.TabIndex = 272
        Me.cmdlast.Tag = "Last"
        Me.cmdlast.UseVisualStyleBackColor = true
        '
        'cmdnext
        '
        Me.cmdnext.BackgroundImage = CType(resources.GetObject("cmdnext.BackgroundImage"),System.Drawing.Image)
        Me.cmdnext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdnext.Location = New System.Drawing.Point(980, 17)
        Me.cmdnext.Name = "cmdnext"
        Me.cmdnext.Size = New System.Drawing.Size(28, 23)
        Me.cmdnext.TabIndex = 271
        Me.cmdnext.Tag = "Next"
        Me.cmdnext.UseVisualStyleBackColor = true
        '
        'cmdprevious
        '
        Me.cmdprevious.BackgroundImage = CType(resources.GetObject("cmdprevious.BackgroundImage"),System.Drawing.Image)
        Me.cmdprevious.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdprevious.Location = New System.Drawing.Point(947, 17)
        Me.cmdprevious.Name = "cmdprevious"
        Me.cmdprevious.Size = New System.Drawing.Size(28, 23)
        Me.cmdprevious.TabIndex = 270
        Me.cmdprevious.Tag = "Previous"
        Me.cmdprevious.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdprevious.UseVisualStyleBackColor = true
        '
        'cmdfirst
        '
        Me.cmdfirst.BackgroundImage = CType(resources.GetObject("cmdfirst.BackgroundImage"),System.Drawing.Image)
        Me.cmdfirst.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdfirst.Location = New System.Drawing.Point(913, 17)
        Me.cmdfirst.Name = "cmdfirst"
        Me.cmdfirst.Size = New System.Drawing.Size(28, 23)
        Me.cmdfirst.TabIndex = 269
        Me.cmdfirst.Tag = "First"
        Me.cmdfirst.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdfirst.UseVisualStyleBackColor = true
        '
        'lblrec
        '
        Me.lblrec.AutoSize = true
        Me.lblrec.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrec.ForeColor = System.Drawing.Color.Crimson
        Me.lblrec.Location = New System.Drawing.Point(675, 27)
        Me.lblrec.Name = "lblrec"
        Me.lblrec.Size = New System.Drawing.Size(85, 13)
        Me.lblrec.TabIndex = 268
        Me.lblrec.Text = "Page Records"
        '
        'lblcnt
        '
        Me.lblcnt.AutoSize = true
        Me.lblcnt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcnt.ForeColor = System.Drawing.Color.Crimson
        Me.lblcnt.Location = New System.Drawing.Point(574, 27)
        Me.lblcnt.Name = "lblcnt"
        Me.lblcnt.Size = New System.Drawing.Size(53, 13)
        Me.lblcnt.TabIndex = 267
        Me.lblcnt.Text = "Records"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Beige
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtUserID)
        Me.Panel1.Controls.Add(Me.txtMob)
        Me.Panel1.Controls.Add(Me.cmbUser)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.cmbStatus)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cmbsertype)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmbservice)
        Me.Panel1.Controls.Add(Me.cmdreset)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtdtto)
        Me.Panel1.Controls.Add(Me.txtdtfrom)
        Me.Panel1.Controls.Add(Me.dtpto)
        Me.Panel1.Controls.Add(Me.dtpfrom)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cmdcancel)
        Me.Panel1.Controls.Add(Me.cmdsearch)
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(283, 180)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(548, 216)
        Me.Panel1.TabIndex = 266
        Me.Panel1.Visible = false
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(323, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 239
        Me.Label1.Text = "User ID:"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(394, 130)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(145, 21)
        Me.txtUserID.TabIndex = 238
        '
        'txtMob
        '
        Me.txtMob.Location = New System.Drawing.Point(162, 155)
        Me.txtMob.Name = "txtMob"
        Me.txtMob.Size = New System.Drawing.Size(157, 21)
        Me.txtMob.TabIndex = 235
        '
        'cmbUser
        '
        Me.cmbUser.FormattingEnabled = true
        Me.cmbUser.Location = New System.Drawing.Point(161, 127)
        Me.cmbUser.Name = "cmbUser"
        Me.cmbUser.Size = New System.Drawing.Size(159, 21)
        Me.cmbUser.TabIndex = 234
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(84, 158)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 233
        Me.Label9.Text = "Mobile No :"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(115, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 232
        Me.Label8.Text = "User :"
        '
        'cmbStatus
        '
        Me.cmbStatus.FormattingEnabled = true
        Me.cmbStatus.Location = New System.Drawing.Point(161, 100)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(159, 21)
        Me.cmbStatus.TabIndex = 231
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(103, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 230
        Me.Label3.Text = "Status :"
        '
        'cmbsertype
        '
        Me.cmbsertype.FormattingEnabled = true
        Me.cmbsertype.Items.AddRange(New Object() {"Rr", "Stv", "Post Paid", "Bill Pay"})
        Me.cmbsertype.Location = New System.Drawing.Point(161, 73)
        Me.cmbsertype.Name = "cmbsertype"
        Me.cmbsertype.Size = New System.Drawing.Size(159, 21)
        Me.cmbsertype.TabIndex = 228
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(100, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 229
        Me.Label2.Text = "Service :"
        '
        'cmbservice
        '
        Me.cmbservice.FormattingEnabled = true
        Me.cmbservice.Items.AddRange(New Object() {"Group Voice Call", "Group Voice Call with Audio File Path"})
        Me.cmbservice.Location = New System.Drawing.Point(161, 45)
        Me.cmbservice.Name = "cmbservice"
        Me.cmbservice.Size = New System.Drawing.Size(159, 21)
        Me.cmbservice.TabIndex = 226
        '
        'cmdreset
        '
        Me.cmdreset.Location = New System.Drawing.Point(184, 183)
        Me.cmdreset.Name = "cmdreset"
        Me.cmdreset.Size = New System.Drawing.Size(75, 23)
        Me.cmdreset.TabIndex = 225
        Me.cmdreset.Text = "Reset"
        Me.cmdreset.UseVisualStyleBackColor = true
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(66, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 224
        Me.Label5.Text = "Service Type :"
        '
        'txtdtto
        '
        Me.txtdtto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdtto.Location = New System.Drawing.Point(276, 15)
        Me.txtdtto.Name = "txtdtto"
        Me.txtdtto.Size = New System.Drawing.Size(100, 21)
        Me.txtdtto.TabIndex = 222
        '
        'txtdtfrom
        '
        Me.txtdtfrom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdtfrom.Location = New System.Drawing.Point(126, 14)
        Me.txtdtfrom.Name = "txtdtfrom"
        Me.txtdtfrom.Size = New System.Drawing.Size(97, 21)
        Me.txtdtfrom.TabIndex = 221
        '
        'dtpto
        '
        Me.dtpto.CalendarFont = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpto.CustomFormat = "yyyy-MM-dd"
        Me.dtpto.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpto.Location = New System.Drawing.Point(375, 15)
        Me.dtpto.MinDate = New Date(2007, 1, 1, 0, 0, 0, 0)
        Me.dtpto.Name = "dtpto"
        Me.dtpto.Size = New System.Drawing.Size(22, 22)
        Me.dtpto.TabIndex = 217
        Me.dtpto.Value = New Date(2011, 6, 18, 0, 0, 0, 0)
        '
        'dtpfrom
        '
        Me.dtpfrom.CalendarFont = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpfrom.CustomFormat = "yyyy-MM-dd"
        Me.dtpfrom.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpfrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpfrom.Location = New System.Drawing.Point(221, 14)
        Me.dtpfrom.MinDate = New Date(2007, 1, 1, 0, 0, 0, 0)
        Me.dtpfrom.Name = "dtpfrom"
        Me.dtpfrom.Size = New System.Drawing.Size(22, 22)
        Me.dtpfrom.TabIndex = 216
        Me.dtpfrom.Value = New Date(2011, 6, 18, 0, 0, 0, 0)
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(252, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 13)
        Me.Label6.TabIndex = 220
        Me.Label6.Text = "To"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(88, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 219
        Me.Label7.Text = "From"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(46, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 218
        Me.Label4.Text = "Date:"
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(347, 183)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel.TabIndex = 3
        Me.cmdcancel.Text = "Cancel"
        Me.cmdcancel.UseVisualStyleBackColor = true
        '
        'cmdsearch
        '
        Me.cmdsearch.Location = New System.Drawing.Point(17, 180)
        Me.cmdsearch.Name = "cmdsearch"
        Me.cmdsearch.Size = New System.Drawing.Size(75, 23)
        Me.cmdsearch.TabIndex = 2
        Me.cmdsearch.Text = "Search"
        Me.cmdsearch.UseVisualStyleBackColor = true
        '
        'dgvRecharge
        '
        Me.dgvRecharge.AllowUserToAddRows = false
        Me.dgvRecharge.AllowUserToDeleteRows = false
        Me.dgvRecharge.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.dgvRecharge.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRecharge.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.AutoNo, Me.mob, Me.ser, Me.Typ, Me.Amt, Me.Chnnl, Me.stat, Me.ChnnlBal, Me.SimBall, Me.ReqDur, Me.RespDur, Me.ProcTime, Me.SimTransId, Me.TranId, Me.ClntTransId, Me.SmsTxt, Me.SmsFrm, Me.CurTime, Me.Uname, Me.SimorSms, Me.SndSms, Me.Smsto, Me.RepCount, Me.Source, Me.IpAddress, Me.Auth_Key})
        Me.dgvRecharge.Location = New System.Drawing.Point(12, 43)
        Me.dgvRecharge.Name = "dgvRecharge"
        Me.dgvRecharge.Size = New System.Drawing.Size(1030, 389)
        Me.dgvRecharge.TabIndex = 265
        '
        'GbTxidMain
        '
        Me.GbTxidMain.Controls.Add(Me.txtTransMain)
        Me.GbTxidMain.Controls.Add(Me.Label230)
        Me.GbTxidMain.Controls.Add(Me.btnTransMainCancel)
        Me.GbTxidMain.Controls.Add(Me.btnTransMain)
        Me.GbTxidMain.Location = New System.Drawing.Point(356, 74)
        Me.GbTxidMain.Name = "GbTxidMain"
        Me.GbTxidMain.Size = New System.Drawing.Size(389, 100)
        Me.GbTxidMain.TabIndex = 236
        Me.GbTxidMain.TabStop = false
        Me.GbTxidMain.Visible = false
        '
        'txtTransMain
        '
        Me.txtTransMain.Location = New System.Drawing.Point(168, 15)
        Me.txtTransMain.Name = "txtTransMain"
        Me.txtTransMain.Size = New System.Drawing.Size(157, 22)
        Me.txtTransMain.TabIndex = 239
        '
        'Label230
        '
        Me.Label230.AutoSize = true
        Me.Label230.Location = New System.Drawing.Point(52, 18)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(107, 14)
        Me.Label230.TabIndex = 238
        Me.Label230.Text = "Transaction ID :"
        '
        'btnTransMainCancel
        '
        Me.btnTransMainCancel.Location = New System.Drawing.Point(262, 63)
        Me.btnTransMainCancel.Name = "btnTransMainCancel"
        Me.btnTransMainCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnTransMainCancel.TabIndex = 237
        Me.btnTransMainCancel.Text = "Cancel"
        Me.btnTransMainCancel.UseVisualStyleBackColor = true
        '
        'btnTransMain
        '
        Me.btnTransMain.Location = New System.Drawing.Point(103, 63)
        Me.btnTransMain.Name = "btnTransMain"
        Me.btnTransMain.Size = New System.Drawing.Size(75, 23)
        Me.btnTransMain.TabIndex = 236
        Me.btnTransMain.Text = "Enter"
        Me.btnTransMain.UseVisualStyleBackColor = true
        '
        'chk
        '
        Me.chk.HeaderText = ""
        Me.chk.Name = "chk"
        Me.chk.Width = 25
        '
        'AutoNo
        '
        Me.AutoNo.HeaderText = "AutoNo"
        Me.AutoNo.Name = "AutoNo"
        Me.AutoNo.ReadOnly = true
        Me.AutoNo.Width = 75
        '
        'mob
        '
        Me.mob.HeaderText = "Mobile"
        Me.mob.Name = "mob"
        Me.mob.ReadOnly = true
        '
        'ser
        '
        Me.ser.HeaderText = "Service"
        Me.ser.Name = "ser"
        Me.ser.ReadOnly = true
        Me.ser.Width = 75
        '
        'Typ
        '
        Me.Typ.HeaderText = "Type"
        Me.Typ.Name = "Typ"
        Me.Typ.ReadOnly = true
        Me.Typ.Width = 50
        '
        'Amt
        '
        Me.Amt.HeaderText = "Amount"
        Me.Amt.Name = "Amt"
        Me.Amt.ReadOnly = true
        Me.Amt.Width = 60
        '
        'Chnnl
        '
        Me.Chnnl.HeaderText = "Channel"
        Me.Chnnl.Name = "Chnnl"
        Me.Chnnl.ReadOnly = true
        '
        'stat
        '
        Me.stat.HeaderText = "Status"
        Me.stat.Name = "stat"
        Me.stat.ReadOnly = true
        '
        'ChnnlBal
        '
        Me.ChnnlBal.HeaderText = "ChannelBalance"
        Me.ChnnlBal.Name = "ChnnlBal"
        Me.ChnnlBal.ReadOnly = true
        Me.ChnnlBal.Width = 110
        '
        'SimBall
        '
        Me.SimBall.HeaderText = "SimBalance"
        Me.SimBall.Name = "SimBall"
        Me.SimBall.ReadOnly = true
        '
        'ReqDur
        '
        Me.ReqDur.HeaderText = "RequestDuration"
        Me.ReqDur.Name = "ReqDur"
        Me.ReqDur.ReadOnly = true
        '
        'RespDur
        '
        Me.RespDur.HeaderText = "ResponseDuration"
        Me.RespDur.Name = "RespDur"
        Me.RespDur.ReadOnly = true
        '
        'ProcTime
        '
        Me.ProcTime.HeaderText = "ProcessTime"
        Me.ProcTime.Name = "ProcTime"
        Me.ProcTime.ReadOnly = true
        '
        'SimTransId
        '
        Me.SimTransId.HeaderText = "SimTransID"
        Me.SimTransId.Name = "SimTransId"
        Me.SimTransId.ReadOnly = true
        '
        'TranId
        '
        Me.TranId.HeaderText = "TransID"
        Me.TranId.Name = "TranId"
        Me.TranId.ReadOnly = true
        '
        'ClntTransId
        '
        Me.ClntTransId.HeaderText = "ClientTransID"
        Me.ClntTransId.Name = "ClntTransId"
        Me.ClntTransId.ReadOnly = true
        '
        'SmsTxt
        '
        Me.SmsTxt.HeaderText = "SmsText"
        Me.SmsTxt.Name = "SmsTxt"
        Me.SmsTxt.ReadOnly = true
        '
        'SmsFrm
        '
        Me.SmsFrm.HeaderText = "SmsFrom"
        Me.SmsFrm.Name = "SmsFrm"
        Me.SmsFrm.ReadOnly = true
        '
        'CurTime
        '
        Me.CurTime.HeaderText = "CurrTime"
        Me.CurTime.Name = "CurTime"
        Me.CurTime.ReadOnly = true
        '
        'Uname
        '
        Me.Uname.HeaderText = "UserName"
        Me.Uname.Name = "Uname"
        Me.Uname.ReadOnly = true
        '
        'SimorSms
        '
        Me.SimorSms.HeaderText = "SimOrSms"
        Me.SimorSms.Name = "SimorSms"
        Me.SimorSms.ReadOnly = true
        '
        'SndSms
        '
        Me.SndSms.HeaderText = "SendSms"
        Me.SndSms.Name = "SndSms"
        Me.SndSms.ReadOnly = true
        '
        'Smsto
        '
        Me.Smsto.HeaderText = "SmsTo"
        Me.Smsto.Name = "Smsto"
        Me.Smsto.ReadOnly = true
        '
        'RepCount
        '
        Me.RepCount.HeaderText = "Reprocess_Count"
        Me.RepCount.Name = "RepCount"
        Me.RepCount.ReadOnly = true
        '
        'Source
        '
        Me.Source.HeaderText = "Source"
        Me.Source.Name = "Source"
        '
        'IpAddress
        '
        Me.IpAddress.HeaderText = "IpAddress"
        Me.IpAddress.Name = "IpAddress"
        '
        'Auth_Key
        '
        Me.Auth_Key.HeaderText = "Auth_Key"
        Me.Auth_Key.Name = "Auth_Key"
        '
        'frmUpdateTran
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 14!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(1054, 681)
        Me.Controls.Add(Me.GbTxidMain)
        Me.Controls.Add(Me.cmdlast)
        Me.Controls.Add(Me.cmdnext)
        Me.Controls.Add(Me.cmdprevious)
        Me.Controls.Add(Me.cmdfirst)
        Me.Controls.Add(Me.lblrec)
        Me.Controls.Add(Me.lblcnt)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgvRecharge)
        Me.Controls.Add(Me.btnOnlyStatusChange)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnAuto6)
        Me.Controls.Add(Me.btnAuto5)
        Me.Controls.Add(Me.btnResendFail)
        Me.Controls.Add(Me.btnInpToTimeout)
        Me.Controls.Add(Me.btnReProcess)
        Me.Controls.Add(Me.btnInpToSuccess)
        Me.Controls.Add(Me.btnInProcess)
        Me.Controls.Add(Me.txtmessage)
        Me.Controls.Add(Me.btnAuto4)
        Me.Controls.Add(Me.btnSyn)
        Me.Controls.Add(Me.lblRecords)
        Me.Controls.Add(Me.btnFail)
        Me.Controls.Add(Me.btnDiscard)
        Me.Controls.Add(Me.btnTimeOut)
        Me.Controls.Add(Me.btnSuc)
        Me.Controls.Add(Me.btnPending)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmUpdateTran"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recharge Information"
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox2.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.dgvRecharge,System.ComponentModel.ISupportInitialize).EndInit
        Me.GbTxidMain.ResumeLayout(false)
        Me.GbTxidMain.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
End Class
