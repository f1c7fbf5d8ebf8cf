<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefundCrossCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRefundCrossCheck))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtRechargeId = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbcredittype = New System.Windows.Forms.ComboBox()
        Me.cmdreset = New System.Windows.Forms.Button()
        Me.txtDtTo = New System.Windows.Forms.TextBox()
        Me.txtDtFrom = New System.Windows.Forms.TextBox()
        Me.DpTo = New System.Windows.Forms.DateTimePicker()
        Me.DpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdsearch = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lsvcount = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblAmnt = New System.Windows.Forms.Label()
        Me.alltool = New System.Windows.Forms.ToolStripButton()
        Me.counttool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.deletetool = New System.Windows.Forms.ToolStripButton()
        Me.markreadtool = New System.Windows.Forms.ToolStripButton()
        Me.btnUnread = New System.Windows.Forms.ToolStripButton()
        Me.exporttool = New System.Windows.Forms.ToolStripButton()
        Me.serachtool = New System.Windows.Forms.ToolStripButton()
        Me.canceltool = New System.Windows.Forms.ToolStripButton()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.lsvinbox = New System.Windows.Forms.ListView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.chkall = New System.Windows.Forms.CheckBox()
        Me.cmdRevert = New System.Windows.Forms.Button()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtRechargeId)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.cmbcredittype)
        Me.Panel3.Controls.Add(Me.cmdreset)
        Me.Panel3.Controls.Add(Me.txtDtTo)
        Me.Panel3.Controls.Add(Me.txtDtFrom)
        Me.Panel3.Controls.Add(Me.DpTo)
        Me.Panel3.Controls.Add(Me.DpFrom)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.txtAmount)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.cmdcancel)
        Me.Panel3.Controls.Add(Me.cmdsearch)
        Me.Panel3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(131, 98)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(564, 199)
        Me.Panel3.TabIndex = 263
        '
        'txtRechargeId
        '
        Me.txtRechargeId.Location = New System.Drawing.Point(210, 109)
        Me.txtRechargeId.Name = "txtRechargeId"
        Me.txtRechargeId.Size = New System.Drawing.Size(121, 21)
        Me.txtRechargeId.TabIndex = 236
        Me.txtRechargeId.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(124, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 13)
        Me.Label10.TabIndex = 233
        Me.Label10.Text = "CreditType :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(117, 113)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 13)
        Me.Label11.TabIndex = 232
        Me.Label11.Text = "Recharge Id :"
        Me.Label11.Visible = False
        '
        'cmbcredittype
        '
        Me.cmbcredittype.FormattingEnabled = True
        Me.cmbcredittype.Items.AddRange(New Object() {"Refund", "Revert", "Recharge"})
        Me.cmbcredittype.Location = New System.Drawing.Point(210, 55)
        Me.cmbcredittype.Name = "cmbcredittype"
        Me.cmbcredittype.Size = New System.Drawing.Size(121, 21)
        Me.cmbcredittype.TabIndex = 231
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
        'txtDtTo
        '
        Me.txtDtTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtTo.Location = New System.Drawing.Point(276, 15)
        Me.txtDtTo.Name = "txtDtTo"
        Me.txtDtTo.Size = New System.Drawing.Size(100, 22)
        Me.txtDtTo.TabIndex = 222
        '
        'txtDtFrom
        '
        Me.txtDtFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtFrom.Location = New System.Drawing.Point(126, 14)
        Me.txtDtFrom.Name = "txtDtFrom"
        Me.txtDtFrom.Size = New System.Drawing.Size(97, 22)
        Me.txtDtFrom.TabIndex = 221
        '
        'DpTo
        '
        Me.DpTo.CalendarFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DpTo.CustomFormat = "yyyy-MM-dd"
        Me.DpTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DpTo.Location = New System.Drawing.Point(375, 15)
        Me.DpTo.MinDate = New Date(2007, 1, 1, 0, 0, 0, 0)
        Me.DpTo.Name = "DpTo"
        Me.DpTo.Size = New System.Drawing.Size(22, 22)
        Me.DpTo.TabIndex = 217
        Me.DpTo.Value = New Date(2011, 6, 18, 0, 0, 0, 0)
        '
        'DpFrom
        '
        Me.DpFrom.CalendarFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DpFrom.CustomFormat = "yyyy-MM-dd"
        Me.DpFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DpFrom.Location = New System.Drawing.Point(221, 14)
        Me.DpFrom.MinDate = New Date(2007, 1, 1, 0, 0, 0, 0)
        Me.DpFrom.Name = "DpFrom"
        Me.DpFrom.Size = New System.Drawing.Size(22, 22)
        Me.DpFrom.TabIndex = 216
        Me.DpFrom.Value = New Date(2011, 6, 18, 0, 0, 0, 0)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(252, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(21, 13)
        Me.Label12.TabIndex = 220
        Me.Label12.Text = "To"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(88, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 219
        Me.Label13.Text = "From"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(46, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 13)
        Me.Label14.TabIndex = 218
        Me.Label14.Text = "Date:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(210, 82)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(121, 21)
        Me.txtAmount.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(143, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Amount :"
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
        'cmdok
        '
        Me.cmdok.Location = New System.Drawing.Point(124, 274)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.Size = New System.Drawing.Size(75, 23)
        Me.cmdok.TabIndex = 3
        Me.cmdok.Text = "OK"
        Me.cmdok.UseVisualStyleBackColor = True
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
        'lblAmnt
        '
        Me.lblAmnt.AutoSize = True
        Me.lblAmnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmnt.Location = New System.Drawing.Point(545, 401)
        Me.lblAmnt.Name = "lblAmnt"
        Me.lblAmnt.Size = New System.Drawing.Size(0, 13)
        Me.lblAmnt.TabIndex = 269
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.deletetool, Me.markreadtool, Me.counttool, Me.btnUnread, Me.exporttool, Me.serachtool, Me.canceltool, Me.alltool})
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
        Me.exporttool.Visible = False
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
        'cmdclose
        '
        Me.cmdclose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.Location = New System.Drawing.Point(356, 466)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 265
        Me.cmdclose.Text = "Close"
        '
        'lsvinbox
        '
        Me.lsvinbox.CheckBoxes = True
        Me.lsvinbox.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvinbox.Location = New System.Drawing.Point(9, 37)
        Me.lsvinbox.Name = "lsvinbox"
        Me.lsvinbox.Size = New System.Drawing.Size(800, 350)
        Me.lsvinbox.SmallImageList = Me.ImageList1
        Me.lsvinbox.TabIndex = 260
        Me.lsvinbox.UseCompatibleStateImageBehavior = False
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
        'chkall
        '
        Me.chkall.AutoSize = True
        Me.chkall.BackColor = System.Drawing.Color.Transparent
        Me.chkall.Location = New System.Drawing.Point(12, 41)
        Me.chkall.Name = "chkall"
        Me.chkall.Size = New System.Drawing.Size(15, 14)
        Me.chkall.TabIndex = 270
        Me.chkall.UseVisualStyleBackColor = False
        '
        'cmdRevert
        '
        Me.cmdRevert.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdRevert.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRevert.Location = New System.Drawing.Point(356, 401)
        Me.cmdRevert.Name = "cmdRevert"
        Me.cmdRevert.Size = New System.Drawing.Size(75, 23)
        Me.cmdRevert.TabIndex = 271
        Me.cmdRevert.Text = "Revert"
        '
        'frmRefundCrossCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(817, 501)
        Me.Controls.Add(Me.cmdRevert)
        Me.Controls.Add(Me.chkall)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lblAmnt)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.lsvinbox)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblRecords)
        Me.Name = "frmRefundCrossCheck"
        Me.Text = "Refund Cross Check"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbcredittype As System.Windows.Forms.ComboBox
    Friend WithEvents cmdreset As System.Windows.Forms.Button
    Friend WithEvents txtDtTo As System.Windows.Forms.TextBox
    Friend WithEvents txtDtFrom As System.Windows.Forms.TextBox
    Friend WithEvents DpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents DpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdsearch As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdok As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lsvcount As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblAmnt As System.Windows.Forms.Label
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
    Friend WithEvents lsvinbox As System.Windows.Forms.ListView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents txtRechargeId As System.Windows.Forms.TextBox
    Friend WithEvents chkall As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRevert As System.Windows.Forms.Button
End Class
