<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApiParser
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
        Me.cmbChannel = New System.Windows.Forms.ComboBox()
        Me.txtMsg = New System.Windows.Forms.RichTextBox()
        Me.txtSender = New System.Windows.Forms.TextBox()
        Me.rdbSuccess = New System.Windows.Forms.RadioButton()
        Me.rdbFail = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdsave = New System.Windows.Forms.Button()
        Me.cmddelete = New System.Windows.Forms.Button()
        Me.cmdadd = New System.Windows.Forms.Button()
        Me.dgParser = New System.Windows.Forms.DataGridView()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AutoNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mob = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdedit = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        CType(Me.dgParser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbChannel
        '
        Me.cmbChannel.FormattingEnabled = True
        Me.cmbChannel.Location = New System.Drawing.Point(76, 32)
        Me.cmbChannel.Name = "cmbChannel"
        Me.cmbChannel.Size = New System.Drawing.Size(121, 21)
        Me.cmbChannel.TabIndex = 0
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(76, 59)
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(246, 104)
        Me.txtMsg.TabIndex = 1
        Me.txtMsg.Text = ""
        '
        'txtSender
        '
        Me.txtSender.Location = New System.Drawing.Point(76, 169)
        Me.txtSender.Name = "txtSender"
        Me.txtSender.Size = New System.Drawing.Size(100, 20)
        Me.txtSender.TabIndex = 2
        '
        'rdbSuccess
        '
        Me.rdbSuccess.AutoSize = True
        Me.rdbSuccess.Location = New System.Drawing.Point(76, 9)
        Me.rdbSuccess.Name = "rdbSuccess"
        Me.rdbSuccess.Size = New System.Drawing.Size(66, 17)
        Me.rdbSuccess.TabIndex = 4
        Me.rdbSuccess.Text = "Success"
        Me.rdbSuccess.UseVisualStyleBackColor = True
        '
        'rdbFail
        '
        Me.rdbFail.AutoSize = True
        Me.rdbFail.Location = New System.Drawing.Point(156, 9)
        Me.rdbFail.Name = "rdbFail"
        Me.rdbFail.Size = New System.Drawing.Size(41, 17)
        Me.rdbFail.TabIndex = 5
        Me.rdbFail.Text = "Fail"
        Me.rdbFail.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Channel :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Message :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 172)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Sender :"
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(417, 110)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(61, 23)
        Me.cmdcancel.TabIndex = 34
        Me.cmdcancel.Text = "Cancel"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(473, 52)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(61, 23)
        Me.cmdsave.TabIndex = 32
        Me.cmdsave.Text = "Save"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(417, 81)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(61, 23)
        Me.cmddelete.TabIndex = 33
        Me.cmddelete.Text = "Delete"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(356, 55)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(61, 23)
        Me.cmdadd.TabIndex = 31
        Me.cmdadd.Text = "Add"
        '
        'dgParser
        '
        Me.dgParser.AllowUserToAddRows = False
        Me.dgParser.AllowUserToDeleteRows = False
        Me.dgParser.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.dgParser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgParser.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Id, Me.AutoNo, Me.mob, Me.ser})
        Me.dgParser.Location = New System.Drawing.Point(12, 200)
        Me.dgParser.Name = "dgParser"
        Me.dgParser.Size = New System.Drawing.Size(531, 222)
        Me.dgParser.TabIndex = 266
        '
        'Id
        '
        Me.Id.HeaderText = "ID"
        Me.Id.Name = "Id"
        Me.Id.Width = 50
        '
        'AutoNo
        '
        Me.AutoNo.HeaderText = "Message"
        Me.AutoNo.Name = "AutoNo"
        Me.AutoNo.ReadOnly = True
        Me.AutoNo.Width = 272
        '
        'mob
        '
        Me.mob.HeaderText = "Channel"
        Me.mob.Name = "mob"
        Me.mob.ReadOnly = True
        '
        'ser
        '
        Me.ser.HeaderText = "Sender"
        Me.ser.Name = "ser"
        Me.ser.ReadOnly = True
        Me.ser.Width = 75
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(416, 28)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(61, 25)
        Me.cmdedit.TabIndex = 267
        Me.cmdedit.Text = "Edit"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(269, 172)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(265, 15)
        Me.Label11.TabIndex = 268
        Me.Label11.Text = "(Use <mobileno>,<amt>,<bal>,<txid>,<mytxid>)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmApiParser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(555, 431)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmdedit)
        Me.Controls.Add(Me.dgParser)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdadd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rdbFail)
        Me.Controls.Add(Me.rdbSuccess)
        Me.Controls.Add(Me.txtSender)
        Me.Controls.Add(Me.txtMsg)
        Me.Controls.Add(Me.cmbChannel)
        Me.Name = "frmApiParser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Api Parser"
        CType(Me.dgParser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbChannel As System.Windows.Forms.ComboBox
    Friend WithEvents txtMsg As System.Windows.Forms.RichTextBox
    Friend WithEvents txtSender As System.Windows.Forms.TextBox
    Friend WithEvents rdbSuccess As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFail As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents dgParser As System.Windows.Forms.DataGridView
    Friend WithEvents Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AutoNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mob As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdedit As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
