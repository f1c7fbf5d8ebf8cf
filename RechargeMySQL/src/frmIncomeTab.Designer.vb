<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIncomeTab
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
        Me.dtpfrom = New System.Windows.Forms.DateTimePicker()
        Me.txtdtto = New System.Windows.Forms.TextBox()
        Me.txtdtfrom = New System.Windows.Forms.TextBox()
        Me.dtpto = New System.Windows.Forms.DateTimePicker()
        Me.btnSrch = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbWalkInUName = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgIncomeTab = New System.Windows.Forms.DataGridView()
        Me.txtPurchase = New System.Windows.Forms.TextBox()
        Me.txtSell = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Service = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Success = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Purchase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Incentive = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SurCharge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgIncomeTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtpfrom
        '
        Me.dtpfrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpfrom.Location = New System.Drawing.Point(508, 17)
        Me.dtpfrom.Name = "dtpfrom"
        Me.dtpfrom.Size = New System.Drawing.Size(21, 20)
        Me.dtpfrom.TabIndex = 0
        '
        'txtdtto
        '
        Me.txtdtto.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdtto.Location = New System.Drawing.Point(634, 17)
        Me.txtdtto.Name = "txtdtto"
        Me.txtdtto.Size = New System.Drawing.Size(126, 22)
        Me.txtdtto.TabIndex = 236
        '
        'txtdtfrom
        '
        Me.txtdtfrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdtfrom.Location = New System.Drawing.Point(388, 17)
        Me.txtdtfrom.Name = "txtdtfrom"
        Me.txtdtfrom.Size = New System.Drawing.Size(126, 22)
        Me.txtdtfrom.TabIndex = 235
        '
        'dtpto
        '
        Me.dtpto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpto.Location = New System.Drawing.Point(758, 17)
        Me.dtpto.Name = "dtpto"
        Me.dtpto.Size = New System.Drawing.Size(21, 20)
        Me.dtpto.TabIndex = 237
        '
        'btnSrch
        '
        Me.btnSrch.Location = New System.Drawing.Point(792, 16)
        Me.btnSrch.Name = "btnSrch"
        Me.btnSrch.Size = New System.Drawing.Size(72, 23)
        Me.btnSrch.TabIndex = 238
        Me.btnSrch.Text = "Search"
        Me.btnSrch.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(12, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(60, 18)
        Me.Label30.TabIndex = 240
        Me.Label30.Text = "User :"
        '
        'cmbWalkInUName
        '
        Me.cmbWalkInUName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbWalkInUName.FormattingEnabled = True
        Me.cmbWalkInUName.Location = New System.Drawing.Point(78, 17)
        Me.cmbWalkInUName.Name = "cmbWalkInUName"
        Me.cmbWalkInUName.Size = New System.Drawing.Size(178, 26)
        Me.cmbWalkInUName.TabIndex = 239
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(276, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 18)
        Me.Label1.TabIndex = 241
        Me.Label1.Text = "From Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(544, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 18)
        Me.Label2.TabIndex = 242
        Me.Label2.Text = "To Date:"
        '
        'dgIncomeTab
        '
        Me.dgIncomeTab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIncomeTab.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Service, Me.Type, Me.Success, Me.Purchase, Me.Sell, Me.Incentive, Me.SurCharge, Me.Total})
        Me.dgIncomeTab.Location = New System.Drawing.Point(12, 107)
        Me.dgIncomeTab.Name = "dgIncomeTab"
        Me.dgIncomeTab.Size = New System.Drawing.Size(840, 328)
        Me.dgIncomeTab.TabIndex = 243
        '
        'txtPurchase
        '
        Me.txtPurchase.Location = New System.Drawing.Point(360, 81)
        Me.txtPurchase.Name = "txtPurchase"
        Me.txtPurchase.Size = New System.Drawing.Size(86, 20)
        Me.txtPurchase.TabIndex = 244
        '
        'txtSell
        '
        Me.txtSell.Location = New System.Drawing.Point(452, 81)
        Me.txtSell.Name = "txtSell"
        Me.txtSell.Size = New System.Drawing.Size(86, 20)
        Me.txtSell.TabIndex = 245
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(357, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 246
        Me.Label3.Text = "Purchase :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(449, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 247
        Me.Label4.Text = "Sell :"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(556, 78)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(109, 23)
        Me.Button1.TabIndex = 248
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(397, 441)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 249
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Service
        '
        Me.Service.HeaderText = "Service"
        Me.Service.Name = "Service"
        Me.Service.ReadOnly = True
        '
        'Type
        '
        Me.Type.HeaderText = "Type"
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        '
        'Success
        '
        Me.Success.HeaderText = "Success"
        Me.Success.Name = "Success"
        Me.Success.ReadOnly = True
        '
        'Purchase
        '
        Me.Purchase.HeaderText = "Purchase (%)"
        Me.Purchase.Name = "Purchase"
        '
        'Sell
        '
        Me.Sell.HeaderText = "Sell (%)"
        Me.Sell.Name = "Sell"
        '
        'Incentive
        '
        Me.Incentive.HeaderText = "Amount (+)"
        Me.Incentive.Name = "Incentive"
        '
        'SurCharge
        '
        Me.SurCharge.HeaderText = "Amount (-)"
        Me.SurCharge.Name = "SurCharge"
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        '
        'frmIncomeTab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(870, 471)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSell)
        Me.Controls.Add(Me.txtPurchase)
        Me.Controls.Add(Me.dgIncomeTab)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.cmbWalkInUName)
        Me.Controls.Add(Me.btnSrch)
        Me.Controls.Add(Me.dtpto)
        Me.Controls.Add(Me.txtdtto)
        Me.Controls.Add(Me.txtdtfrom)
        Me.Controls.Add(Me.dtpfrom)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmIncomeTab"
        Me.Text = "Income Table"
        CType(Me.dgIncomeTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpfrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtdtto As System.Windows.Forms.TextBox
    Friend WithEvents txtdtfrom As System.Windows.Forms.TextBox
    Friend WithEvents dtpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSrch As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cmbWalkInUName As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgIncomeTab As System.Windows.Forms.DataGridView
    Friend WithEvents txtPurchase As System.Windows.Forms.TextBox
    Friend WithEvents txtSell As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Service As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Success As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Purchase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sell As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Incentive As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SurCharge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
