<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrDrDetail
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCrDrDetail))
        Me.lblAmnt = New System.Windows.Forms.Label()
        Me.lsvcount = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdok = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtdebitfrom = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbcredittype = New System.Windows.Forms.ComboBox()
        Me.cmbpaymenttype = New System.Windows.Forms.ComboBox()
        Me.cmdreset = New System.Windows.Forms.Button()
        Me.txtdtto = New System.Windows.Forms.TextBox()
        Me.txtdtfrom = New System.Windows.Forms.TextBox()
        Me.dtpto = New System.Windows.Forms.DateTimePicker()
        Me.dtpfrom = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtmobile = New System.Windows.Forms.TextBox()
        Me.txtuname = New System.Windows.Forms.TextBox()
        Me.lbluname = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdsearch = New System.Windows.Forms.Button()
        Me.alltool = New System.Windows.Forms.ToolStripButton()
        Me.counttool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.deletetool = New System.Windows.Forms.ToolStripButton()
        Me.markreadtool = New System.Windows.Forms.ToolStripButton()
        Me.btnUnread = New System.Windows.Forms.ToolStripButton()
        Me.exporttool = New System.Windows.Forms.ToolStripButton()
        Me.serachtool = New System.Windows.Forms.ToolStripButton()
        Me.canceltool = New System.Windows.Forms.ToolStripButton()
        Me.btnSwitch = New System.Windows.Forms.ToolStripButton()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.dgvInbox = New System.Windows.Forms.DataGridView()
        Me.Autono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.crtype = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CrName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DrName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CrOBal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CrCBal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DrOBal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DrCBal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Source = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IpAdress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Created_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Auth_Key = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Invoice_No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Invoice_Url = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvInbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAmnt
        '
        Me.lblAmnt.AutoSize = True
        Me.lblAmnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmnt.Location = New System.Drawing.Point(545, 401)
        Me.lblAmnt.Name = "lblAmnt"
        Me.lblAmnt.Size = New System.Drawing.Size(0, 13)
        Me.lblAmnt.TabIndex = 269
        '
        'lsvcount
        '
        Me.lsvcount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvcount.Location = New System.Drawing.Point(4, 3)
        Me.lsvcount.Name = "lsvcount"
        Me.lsvcount.Size = New System.Drawing.Size(310, 265)
        Me.lsvcount.SmallImageList = Me.ImageList1
        Me.lsvcount.TabIndex = 4
        Me.lsvcount.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "arrow-down.gif")
        Me.ImageList1.Images.SetKeyName(1, "arrow-up.gif")
        '
        'cmdok
        '
        Me.cmdok.Location = New System.Drawing.Point(124, 274)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.Size = New System.Drawing.Size(75, 23)
        Me.cmdok.TabIndex = 3
        Me.cmdok.Text = "OK"
        Me.cmdok.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 401)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 13)
        Me.Label17.TabIndex = 268
        Me.Label17.Text = "Total"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(791, 499)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(0, 13)
        Me.Label18.TabIndex = 267
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtUserID)
        Me.Panel1.Controls.Add(Me.Label42)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtdebitfrom)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cmbcredittype)
        Me.Panel1.Controls.Add(Me.cmbpaymenttype)
        Me.Panel1.Controls.Add(Me.cmdreset)
        Me.Panel1.Controls.Add(Me.txtdtto)
        Me.Panel1.Controls.Add(Me.txtdtfrom)
        Me.Panel1.Controls.Add(Me.dtpto)
        Me.Panel1.Controls.Add(Me.dtpfrom)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtmobile)
        Me.Panel1.Controls.Add(Me.txtuname)
        Me.Panel1.Controls.Add(Me.lbluname)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmdcancel)
        Me.Panel1.Controls.Add(Me.cmdsearch)
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(131, 99)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(564, 199)
        Me.Panel1.TabIndex = 263
        Me.Panel1.Visible = False
        '
        'txtUserID
        '
        Me.txtUserID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtUserID.Location = New System.Drawing.Point(345, 70)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(154, 21)
        Me.txtUserID.TabIndex = 237
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(279, 73)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 13)
        Me.Label42.TabIndex = 236
        Me.Label42.Text = "User ID :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(321, 132)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 13)
        Me.Label8.TabIndex = 235
        Me.Label8.Text = "Debited From :"
        '
        'txtdebitfrom
        '
        Me.txtdebitfrom.Location = New System.Drawing.Point(420, 127)
        Me.txtdebitfrom.Name = "txtdebitfrom"
        Me.txtdebitfrom.Size = New System.Drawing.Size(131, 21)
        Me.txtdebitfrom.TabIndex = 234
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 233
        Me.Label5.Text = "CreditType :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 232
        Me.Label3.Text = "Payment Type :"
        '
        'cmbcredittype
        '
        Me.cmbcredittype.FormattingEnabled = True
        Me.cmbcredittype.Items.AddRange(New Object() {"Balance", "Revert", "Recharge"})
        Me.cmbcredittype.Location = New System.Drawing.Point(126, 124)
        Me.cmbcredittype.Name = "cmbcredittype"
        Me.cmbcredittype.Size = New System.Drawing.Size(121, 21)
        Me.cmbcredittype.TabIndex = 231
        '
        'cmbpaymenttype
        '
        Me.cmbpaymenttype.FormattingEnabled = True
        Me.cmbpaymenttype.Items.AddRange(New Object() {"None", "Cash", "Cheque", "DD"})
        Me.cmbpaymenttype.Location = New System.Drawing.Point(126, 97)
        Me.cmbpaymenttype.Name = "cmbpaymenttype"
        Me.cmbpaymenttype.Size = New System.Drawing.Size(121, 21)
        Me.cmbpaymenttype.TabIndex = 230
        '
        'cmdreset
        '
        Me.cmdreset.Location = New System.Drawing.Point(225, 164)
        Me.cmdreset.Name = "cmdreset"
        Me.cmdreset.Size = New System.Drawing.Size(75, 23)
        Me.cmdreset.TabIndex = 225
        Me.cmdreset.Text = "Reset"
        Me.cmdreset.UseVisualStyleBackColor = True
        '
        'txtdtto
        '
        Me.txtdtto.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdtto.Location = New System.Drawing.Point(276, 15)
        Me.txtdtto.Name = "txtdtto"
        Me.txtdtto.Size = New System.Drawing.Size(100, 22)
        Me.txtdtto.TabIndex = 222
        '
        'txtdtfrom
        '
        Me.txtdtfrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdtfrom.Location = New System.Drawing.Point(126, 14)
        Me.txtdtfrom.Name = "txtdtfrom"
        Me.txtdtfrom.Size = New System.Drawing.Size(97, 22)
        Me.txtdtfrom.TabIndex = 221
        '
        'dtpto
        '
        Me.dtpto.CalendarFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpto.CustomFormat = "yyyy-MM-dd"
        Me.dtpto.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.dtpfrom.CalendarFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpfrom.CustomFormat = "yyyy-MM-dd"
        Me.dtpfrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.Label6.AutoSize = True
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
        Me.Label7.AutoSize = True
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
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(46, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 218
        Me.Label4.Text = "Date:"
        '
        'txtmobile
        '
        Me.txtmobile.Location = New System.Drawing.Point(126, 42)
        Me.txtmobile.Name = "txtmobile"
        Me.txtmobile.Size = New System.Drawing.Size(131, 21)
        Me.txtmobile.TabIndex = 0
        '
        'txtuname
        '
        Me.txtuname.Location = New System.Drawing.Point(126, 70)
        Me.txtuname.Name = "txtuname"
        Me.txtuname.Size = New System.Drawing.Size(147, 21)
        Me.txtuname.TabIndex = 1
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(52, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Mobile No:"
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(394, 164)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel.TabIndex = 3
        Me.cmdcancel.Text = "Cancel"
        Me.cmdcancel.UseVisualStyleBackColor = True
        '
        'cmdsearch
        '
        Me.cmdsearch.Location = New System.Drawing.Point(56, 164)
        Me.cmdsearch.Name = "cmdsearch"
        Me.cmdsearch.Size = New System.Drawing.Size(75, 23)
        Me.cmdsearch.TabIndex = 2
        Me.cmdsearch.Text = "Search"
        Me.cmdsearch.UseVisualStyleBackColor = True
        '
        'alltool
        '
        Me.alltool.Image = CType(resources.GetObject("alltool.Image"), System.Drawing.Image)
        Me.alltool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.alltool.Name = "alltool"
        Me.alltool.Size = New System.Drawing.Size(41, 22)
        Me.alltool.Text = "All"
        '
        'counttool
        '
        Me.counttool.Image = CType(resources.GetObject("counttool.Image"), System.Drawing.Image)
        Me.counttool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.counttool.Name = "counttool"
        Me.counttool.Size = New System.Drawing.Size(60, 22)
        Me.counttool.Text = "Count"
        Me.counttool.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.deletetool, Me.markreadtool, Me.counttool, Me.btnUnread, Me.exporttool, Me.serachtool, Me.canceltool, Me.alltool, Me.btnSwitch})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(817, 25)
        Me.ToolStrip1.TabIndex = 261
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'deletetool
        '
        Me.deletetool.Image = My.Resources.Resources.Document_Delete
        Me.deletetool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.deletetool.Name = "deletetool"
        Me.deletetool.Size = New System.Drawing.Size(60, 22)
        Me.deletetool.Text = "Delete"
        Me.deletetool.Visible = False
        '
        'markreadtool
        '
        Me.markreadtool.Image = My.Resources.Resources.MarkRead
        Me.markreadtool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.markreadtool.Name = "markreadtool"
        Me.markreadtool.Size = New System.Drawing.Size(97, 22)
        Me.markreadtool.Text = "Mark as Read"
        Me.markreadtool.Visible = False
        '
        'btnUnread
        '
        Me.btnUnread.Image = CType(resources.GetObject("btnUnread.Image"), System.Drawing.Image)
        Me.btnUnread.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnread.Name = "btnUnread"
        Me.btnUnread.Size = New System.Drawing.Size(65, 22)
        Me.btnUnread.Text = "Unread"
        Me.btnUnread.Visible = False
        '
        'exporttool
        '
        Me.exporttool.Image = My.Resources.Resources.Export
        Me.exporttool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.exporttool.Name = "exporttool"
        Me.exporttool.Size = New System.Drawing.Size(60, 22)
        Me.exporttool.Text = "Export"
        '
        'serachtool
        '
        Me.serachtool.Image = CType(resources.GetObject("serachtool.Image"), System.Drawing.Image)
        Me.serachtool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.serachtool.Name = "serachtool"
        Me.serachtool.Size = New System.Drawing.Size(62, 22)
        Me.serachtool.Text = "Search"
        '
        'canceltool
        '
        Me.canceltool.Image = My.Resources.Resources.Document_Cancel
        Me.canceltool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.canceltool.Name = "canceltool"
        Me.canceltool.Size = New System.Drawing.Size(63, 22)
        Me.canceltool.Text = "Cancel"
        Me.canceltool.Visible = False
        '
        'btnSwitch
        '
        Me.btnSwitch.ForeColor = System.Drawing.Color.Maroon
        Me.btnSwitch.Image = CType(resources.GetObject("btnSwitch.Image"), System.Drawing.Image)
        Me.btnSwitch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(126, 22)
        Me.btnSwitch.Text = "SwitchTo Archived"
        '
        'cmdclose
        '
        Me.cmdclose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.Location = New System.Drawing.Point(356, 437)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 265
        Me.cmdclose.Text = "Close"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lsvcount)
        Me.Panel2.Controls.Add(Me.cmdok)
        Me.Panel2.Location = New System.Drawing.Point(283, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(317, 309)
        Me.Panel2.TabIndex = 264
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecords.Location = New System.Drawing.Point(695, 401)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(0, 13)
        Me.lblRecords.TabIndex = 266
        '
        'dgvInbox
        '
        Me.dgvInbox.AllowUserToAddRows = False
        Me.dgvInbox.AllowUserToDeleteRows = False
        Me.dgvInbox.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.dgvInbox.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInbox.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Autono, Me.uname, Me.type, Me.crtype, Me.amt, Me.CrName, Me.DrName, Me.CrOBal, Me.CrCBal, Me.DrOBal, Me.DrCBal, Me.Source, Me.IpAdress, Me.Created_Date, Me.Auth_Key, Me.Invoice_No, Me.Invoice_Url})
        Me.dgvInbox.Location = New System.Drawing.Point(5, 28)
        Me.dgvInbox.Name = "dgvInbox"
        Me.dgvInbox.Size = New System.Drawing.Size(800, 344)
        Me.dgvInbox.TabIndex = 270
        '
        'Autono
        '
        Me.Autono.HeaderText = "AutoNo"
        Me.Autono.Name = "Autono"
        Me.Autono.ReadOnly = True
        '
        'uname
        '
        Me.uname.HeaderText = "UserName"
        Me.uname.Name = "uname"
        Me.uname.ReadOnly = True
        '
        'type
        '
        Me.type.HeaderText = "Payment_Type"
        Me.type.Name = "type"
        Me.type.ReadOnly = True
        '
        'crtype
        '
        Me.crtype.HeaderText = "CreditType"
        Me.crtype.Name = "crtype"
        Me.crtype.ReadOnly = True
        '
        'amt
        '
        Me.amt.HeaderText = "Amount"
        Me.amt.Name = "amt"
        Me.amt.ReadOnly = True
        '
        'CrName
        '
        Me.CrName.HeaderText = "CrName"
        Me.CrName.Name = "CrName"
        Me.CrName.ReadOnly = True
        '
        'DrName
        '
        Me.DrName.HeaderText = "DrName"
        Me.DrName.Name = "DrName"
        Me.DrName.ReadOnly = True
        '
        'CrOBal
        '
        Me.CrOBal.HeaderText = "CrOBal"
        Me.CrOBal.Name = "CrOBal"
        Me.CrOBal.ReadOnly = True
        '
        'CrCBal
        '
        Me.CrCBal.HeaderText = "CrCBal"
        Me.CrCBal.Name = "CrCBal"
        Me.CrCBal.ReadOnly = True
        '
        'DrOBal
        '
        Me.DrOBal.HeaderText = "DrOBal"
        Me.DrOBal.Name = "DrOBal"
        Me.DrOBal.ReadOnly = True
        '
        'DrCBal
        '
        Me.DrCBal.HeaderText = "DrCBal"
        Me.DrCBal.Name = "DrCBal"
        Me.DrCBal.ReadOnly = True
        '
        'Source
        '
        Me.Source.HeaderText = "Source"
        Me.Source.Name = "Source"
        Me.Source.ReadOnly = True
        '
        'IpAdress
        '
        Me.IpAdress.HeaderText = "IpAdress"
        Me.IpAdress.Name = "IpAdress"
        Me.IpAdress.ReadOnly = True
        '
        'Created_Date
        '
        Me.Created_Date.HeaderText = "Created_Date"
        Me.Created_Date.Name = "Created_Date"
        Me.Created_Date.ReadOnly = True
        '
        'Auth_Key
        '
        Me.Auth_Key.HeaderText = "Auth_Key"
        Me.Auth_Key.Name = "Auth_Key"
        Me.Auth_Key.ReadOnly = True
        '
        'Invoice_No
        '
        Me.Invoice_No.HeaderText = "Invoice_No"
        Me.Invoice_No.Name = "Invoice_No"
        Me.Invoice_No.ReadOnly = True
        '
        'Invoice_Url
        '
        Me.Invoice_Url.HeaderText = "Invoice_Url"
        Me.Invoice_Url.Name = "Invoice_Url"
        Me.Invoice_Url.ReadOnly = True
        Me.Invoice_Url.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Invoice_Url.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'frmCrDrDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(817, 501)
        Me.Controls.Add(Me.lblAmnt)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblRecords)
        Me.Controls.Add(Me.dgvInbox)
        Me.Name = "frmCrDrDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrDrDetail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvInbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAmnt As System.Windows.Forms.Label
    Friend WithEvents lsvcount As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmdok As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtdebitfrom As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbcredittype As System.Windows.Forms.ComboBox
    Friend WithEvents cmbpaymenttype As System.Windows.Forms.ComboBox
    Friend WithEvents cmdreset As System.Windows.Forms.Button
    Friend WithEvents txtdtto As System.Windows.Forms.TextBox
    Friend WithEvents txtdtfrom As System.Windows.Forms.TextBox
    Friend WithEvents dtpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpfrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtmobile As System.Windows.Forms.TextBox
    Friend WithEvents txtuname As System.Windows.Forms.TextBox
    Friend WithEvents lbluname As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdsearch As System.Windows.Forms.Button
    Friend WithEvents alltool As System.Windows.Forms.ToolStripButton
    Friend WithEvents counttool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents deletetool As System.Windows.Forms.ToolStripButton
    Friend WithEvents markreadtool As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUnread As System.Windows.Forms.ToolStripButton
    Friend WithEvents exporttool As System.Windows.Forms.ToolStripButton
    Friend WithEvents serachtool As System.Windows.Forms.ToolStripButton
    Friend WithEvents canceltool As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents btnSwitch As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvInbox As System.Windows.Forms.DataGridView
    Friend WithEvents Autono As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents crtype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents amt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CrName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DrName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CrOBal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CrCBal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DrOBal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DrCBal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Source As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IpAdress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Created_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Auth_Key As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Invoice_No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Invoice_Url As System.Windows.Forms.DataGridViewLinkColumn
End Class
