<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalizeNotification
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDealer = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtApiSuccess = New System.Windows.Forms.TextBox()
        Me.txtApiFail = New System.Windows.Forms.TextBox()
        Me.dguserNdealer = New System.Windows.Forms.DataGrid()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdadd = New System.Windows.Forms.Button()
        Me.cmdsave = New System.Windows.Forms.Button()
        Me.cmdedit = New System.Windows.Forms.Button()
        Me.cmddelete = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rdbGtalk = New System.Windows.Forms.RadioButton()
        Me.rdbApi = New System.Windows.Forms.RadioButton()
        CType(Me.dguserNdealer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dealer N User :"
        '
        'cmbDealer
        '
        Me.cmbDealer.FormattingEnabled = True
        Me.cmbDealer.Location = New System.Drawing.Point(111, 16)
        Me.cmbDealer.Name = "cmbDealer"
        Me.cmbDealer.Size = New System.Drawing.Size(121, 21)
        Me.cmbDealer.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 134)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(141, 17)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "API (Timeout To Success)"
        Me.Label4.UseCompatibleTextRendering = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 103)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "API (Timeout to Fail)"
        Me.Label5.UseCompatibleTextRendering = True
        '
        'txtApiSuccess
        '
        Me.txtApiSuccess.Location = New System.Drawing.Point(204, 131)
        Me.txtApiSuccess.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtApiSuccess.Name = "txtApiSuccess"
        Me.txtApiSuccess.Size = New System.Drawing.Size(589, 20)
        Me.txtApiSuccess.TabIndex = 12
        '
        'txtApiFail
        '
        Me.txtApiFail.Location = New System.Drawing.Point(203, 100)
        Me.txtApiFail.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtApiFail.Name = "txtApiFail"
        Me.txtApiFail.Size = New System.Drawing.Size(591, 20)
        Me.txtApiFail.TabIndex = 11
        '
        'dguserNdealer
        '
        Me.dguserNdealer.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dguserNdealer.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dguserNdealer.DataMember = ""
        Me.dguserNdealer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dguserNdealer.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dguserNdealer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dguserNdealer.Location = New System.Drawing.Point(12, 268)
        Me.dguserNdealer.Name = "dguserNdealer"
        Me.dguserNdealer.PreferredColumnWidth = 98
        Me.dguserNdealer.ReadOnly = True
        Me.dguserNdealer.RowHeaderWidth = 20
        Me.dguserNdealer.Size = New System.Drawing.Size(835, 236)
        Me.dguserNdealer.TabIndex = 19
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(365, 228)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdcancel.TabIndex = 24
        Me.cmdcancel.Text = "Cancel"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(203, 182)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(70, 25)
        Me.cmdadd.TabIndex = 20
        Me.cmdadd.Text = "Add"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(428, 182)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(70, 25)
        Me.cmdsave.TabIndex = 22
        Me.cmdsave.Text = "Save"
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(312, 182)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(70, 25)
        Me.cmdedit.TabIndex = 21
        Me.cmdedit.Text = "Edit"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(526, 182)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(70, 25)
        Me.cmddelete.TabIndex = 23
        Me.cmddelete.Text = "Delete"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 65)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(397, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "We support : <mob>,<amt>,<service>,<mytxid> <optxid> <txid>  tags."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'rdbGtalk
        '
        Me.rdbGtalk.AutoSize = True
        Me.rdbGtalk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbGtalk.Location = New System.Drawing.Point(323, 20)
        Me.rdbGtalk.Name = "rdbGtalk"
        Me.rdbGtalk.Size = New System.Drawing.Size(55, 17)
        Me.rdbGtalk.TabIndex = 295
        Me.rdbGtalk.Text = "Gtalk"
        Me.rdbGtalk.UseVisualStyleBackColor = True
        '
        'rdbApi
        '
        Me.rdbApi.AutoSize = True
        Me.rdbApi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbApi.Location = New System.Drawing.Point(273, 20)
        Me.rdbApi.Name = "rdbApi"
        Me.rdbApi.Size = New System.Drawing.Size(43, 17)
        Me.rdbApi.TabIndex = 294
        Me.rdbApi.Text = "Api"
        Me.rdbApi.UseVisualStyleBackColor = True
        '
        'frmPersonalizeNotification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(859, 516)
        Me.Controls.Add(Me.rdbGtalk)
        Me.Controls.Add(Me.rdbApi)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.cmdadd)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.cmdedit)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.dguserNdealer)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtApiSuccess)
        Me.Controls.Add(Me.txtApiFail)
        Me.Controls.Add(Me.cmbDealer)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalizeNotification"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Personalize Notification"
        CType(Me.dguserNdealer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDealer As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtApiSuccess As System.Windows.Forms.TextBox
    Friend WithEvents txtApiFail As System.Windows.Forms.TextBox
    Friend WithEvents dguserNdealer As System.Windows.Forms.DataGrid
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmdedit As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rdbGtalk As System.Windows.Forms.RadioButton
    Friend WithEvents rdbApi As System.Windows.Forms.RadioButton
End Class
