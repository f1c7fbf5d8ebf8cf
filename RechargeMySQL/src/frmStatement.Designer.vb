<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatement))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtmobile = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdreset = New System.Windows.Forms.Button()
        Me.txtdtto = New System.Windows.Forms.TextBox()
        Me.txtdtfrom = New System.Windows.Forms.TextBox()
        Me.dtpto = New System.Windows.Forms.DateTimePicker()
        Me.dtpfrom = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtuname = New System.Windows.Forms.TextBox()
        Me.lbluname = New System.Windows.Forms.Label()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdsearch = New System.Windows.Forms.Button()
        Me.markreadtool = New System.Windows.Forms.ToolStripButton()
        Me.exporttool = New System.Windows.Forms.ToolStripButton()
        Me.deletetool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.counttool = New System.Windows.Forms.ToolStripButton()
        Me.btnUnread = New System.Windows.Forms.ToolStripButton()
        Me.serachtool = New System.Windows.Forms.ToolStripButton()
        Me.canceltool = New System.Windows.Forms.ToolStripButton()
        Me.alltool = New System.Windows.Forms.ToolStripButton()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lsvinbox = New System.Windows.Forms.ListView()
        Me.chkall = New System.Windows.Forms.CheckBox()
        Me.lsvcount = New System.Windows.Forms.ListView()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.lblCr = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblDr1 = New System.Windows.Forms.Label()
        Me.btnSwitch = New System.Windows.Forms.ToolStripButton()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtmobile)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmdreset)
        Me.Panel1.Controls.Add(Me.txtdtto)
        Me.Panel1.Controls.Add(Me.txtdtfrom)
        Me.Panel1.Controls.Add(Me.dtpto)
        Me.Panel1.Controls.Add(Me.dtpfrom)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtuname)
        Me.Panel1.Controls.Add(Me.lbluname)
        Me.Panel1.Controls.Add(Me.cmdcancel)
        Me.Panel1.Controls.Add(Me.cmdsearch)
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(131, 112)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(564, 199)
        Me.Panel1.TabIndex = 243
        Me.Panel1.Visible = False
        '
        'txtmobile
        '
        Me.txtmobile.Location = New System.Drawing.Point(126, 55)
        Me.txtmobile.Name = "txtmobile"
        Me.txtmobile.Size = New System.Drawing.Size(131, 21)
        Me.txtmobile.TabIndex = 248
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(52, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 249
        Me.Label2.Text = "Mobile No:"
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
        'txtuname
        '
        Me.txtuname.Location = New System.Drawing.Point(126, 82)
        Me.txtuname.Name = "txtuname"
        Me.txtuname.Size = New System.Drawing.Size(131, 21)
        Me.txtuname.TabIndex = 1
        '
        'lbluname
        '
        Me.lbluname.AutoSize = True
        Me.lbluname.Location = New System.Drawing.Point(46, 90)
        Me.lbluname.Name = "lbluname"
        Me.lbluname.Size = New System.Drawing.Size(75, 13)
        Me.lbluname.TabIndex = 3
        Me.lbluname.Text = "UserName :"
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
        'markreadtool
        '
        Me.markreadtool.Image = Global.RechargeMySQL.My.Resources.Resources.MarkRead
        Me.markreadtool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.markreadtool.Name = "markreadtool"
        Me.markreadtool.Size = New System.Drawing.Size(97, 22)
        Me.markreadtool.Text = "Mark as Read"
        Me.markreadtool.Visible = False
        '
        'exporttool
        '
        Me.exporttool.Image = Global.RechargeMySQL.My.Resources.Resources.Export
        Me.exporttool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.exporttool.Name = "exporttool"
        Me.exporttool.Size = New System.Drawing.Size(60, 22)
        Me.exporttool.Text = "Export"
        '
        'deletetool
        '
        Me.deletetool.Image = Global.RechargeMySQL.My.Resources.Resources.Document_Delete
        Me.deletetool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.deletetool.Name = "deletetool"
        Me.deletetool.Size = New System.Drawing.Size(60, 22)
        Me.deletetool.Text = "Delete"
        Me.deletetool.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.deletetool, Me.markreadtool, Me.counttool, Me.btnUnread, Me.exporttool, Me.serachtool, Me.canceltool, Me.alltool, Me.btnSwitch})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(817, 25)
        Me.ToolStrip1.TabIndex = 242
        Me.ToolStrip1.Text = "ToolStrip1"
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
        'btnUnread
        '
        Me.btnUnread.Image = CType(resources.GetObject("btnUnread.Image"), System.Drawing.Image)
        Me.btnUnread.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnread.Name = "btnUnread"
        Me.btnUnread.Size = New System.Drawing.Size(65, 22)
        Me.btnUnread.Text = "Unread"
        Me.btnUnread.Visible = False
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
        Me.canceltool.Image = Global.RechargeMySQL.My.Resources.Resources.Document_Cancel
        Me.canceltool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.canceltool.Name = "canceltool"
        Me.canceltool.Size = New System.Drawing.Size(63, 22)
        Me.canceltool.Text = "Cancel"
        Me.canceltool.Visible = False
        '
        'alltool
        '
        Me.alltool.Image = CType(resources.GetObject("alltool.Image"), System.Drawing.Image)
        Me.alltool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.alltool.Name = "alltool"
        Me.alltool.Size = New System.Drawing.Size(41, 22)
        Me.alltool.Text = "All"
        Me.alltool.Visible = False
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecords.Location = New System.Drawing.Point(711, 487)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(0, 13)
        Me.lblRecords.TabIndex = 247
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "arrow-down.gif")
        Me.ImageList1.Images.SetKeyName(1, "arrow-up.gif")
        '
        'lsvinbox
        '
        Me.lsvinbox.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvinbox.Location = New System.Drawing.Point(9, 50)
        Me.lsvinbox.Name = "lsvinbox"
        Me.lsvinbox.Size = New System.Drawing.Size(800, 350)
        Me.lsvinbox.SmallImageList = Me.ImageList1
        Me.lsvinbox.TabIndex = 239
        Me.lsvinbox.UseCompatibleStateImageBehavior = False
        '
        'chkall
        '
        Me.chkall.AutoSize = True
        Me.chkall.BackColor = System.Drawing.Color.Transparent
        Me.chkall.Location = New System.Drawing.Point(19, 53)
        Me.chkall.Name = "chkall"
        Me.chkall.Size = New System.Drawing.Size(15, 14)
        Me.chkall.TabIndex = 240
        Me.chkall.UseVisualStyleBackColor = False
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
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lsvcount)
        Me.Panel2.Controls.Add(Me.cmdok)
        Me.Panel2.Location = New System.Drawing.Point(283, 61)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(317, 309)
        Me.Panel2.TabIndex = 244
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
        'cmdclose
        '
        Me.cmdclose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.Location = New System.Drawing.Point(356, 477)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 245
        Me.cmdclose.Text = "Close"
        '
        'lblCr
        '
        Me.lblCr.AutoSize = True
        Me.lblCr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCr.Location = New System.Drawing.Point(545, 429)
        Me.lblCr.Name = "lblCr"
        Me.lblCr.Size = New System.Drawing.Size(0, 13)
        Me.lblCr.TabIndex = 265
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 429)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 13)
        Me.Label17.TabIndex = 264
        Me.Label17.Text = "Total"
        '
        'lblDr1
        '
        Me.lblDr1.AutoSize = True
        Me.lblDr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDr1.Location = New System.Drawing.Point(414, 429)
        Me.lblDr1.Name = "lblDr1"
        Me.lblDr1.Size = New System.Drawing.Size(0, 13)
        Me.lblDr1.TabIndex = 266
        '
        'btnSwitch
        '
        Me.btnSwitch.ForeColor = System.Drawing.Color.Maroon
        Me.btnSwitch.Image = CType(resources.GetObject("btnSwitch.Image"), System.Drawing.Image)
        Me.btnSwitch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(122, 22)
        Me.btnSwitch.Text = "Switch To Archive"
        '
        'frmStatement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(817, 516)
        Me.Controls.Add(Me.lblDr1)
        Me.Controls.Add(Me.lblCr)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblRecords)
        Me.Controls.Add(Me.lsvinbox)
        Me.Controls.Add(Me.chkall)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdclose)
        Me.Name = "frmStatement"
        Me.Text = "Statement"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdreset As System.Windows.Forms.Button
    Friend WithEvents txtdtto As System.Windows.Forms.TextBox
    Friend WithEvents txtdtfrom As System.Windows.Forms.TextBox
    Friend WithEvents dtpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpfrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtuname As System.Windows.Forms.TextBox
    Friend WithEvents lbluname As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdsearch As System.Windows.Forms.Button
    Friend WithEvents markreadtool As System.Windows.Forms.ToolStripButton
    Friend WithEvents exporttool As System.Windows.Forms.ToolStripButton
    Friend WithEvents deletetool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents counttool As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUnread As System.Windows.Forms.ToolStripButton
    Friend WithEvents serachtool As System.Windows.Forms.ToolStripButton
    Friend WithEvents canceltool As System.Windows.Forms.ToolStripButton
    Friend WithEvents alltool As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lsvinbox As System.Windows.Forms.ListView
    Friend WithEvents chkall As System.Windows.Forms.CheckBox
    Friend WithEvents lsvcount As System.Windows.Forms.ListView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdok As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents txtmobile As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCr As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblDr1 As System.Windows.Forms.Label
    Friend WithEvents btnSwitch As System.Windows.Forms.ToolStripButton
End Class
