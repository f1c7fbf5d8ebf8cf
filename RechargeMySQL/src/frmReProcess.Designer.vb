<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReProcess
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgReProcess = New System.Windows.Forms.DataGrid
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.cmdsave = New System.Windows.Forms.Button
        Me.cmddelete = New System.Windows.Forms.Button
        Me.cmdedit = New System.Windows.Forms.Button
        Me.cmdadd = New System.Windows.Forms.Button
        Me.lblcount = New System.Windows.Forms.Label
        Me.cmbChannel = New System.Windows.Forms.ComboBox
        Me.chkTimeout = New System.Windows.Forms.CheckBox
        Me.chkInProcess = New System.Windows.Forms.CheckBox
        Me.txtTimeOut = New System.Windows.Forms.TextBox
        Me.txtInProcess = New System.Windows.Forms.TextBox
        Me.Timeout_Buffer = New System.Windows.Forms.TextBox
        Me.InProcess_Buffer = New System.Windows.Forms.TextBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.InProcess_Succ_Buffer = New System.Windows.Forms.TextBox
        Me.txtInProcessSucc = New System.Windows.Forms.TextBox
        Me.chkInProcessSucc = New System.Windows.Forms.CheckBox
        Me.InProcess_Fail_Buffer = New System.Windows.Forms.TextBox
        Me.txtInProcessFail = New System.Windows.Forms.TextBox
        Me.chkInProcessFail = New System.Windows.Forms.CheckBox
        Me.Timeout_Succ_Buffer = New System.Windows.Forms.TextBox
        Me.txtTimeOutSucc = New System.Windows.Forms.TextBox
        Me.chkTimeoutSucc = New System.Windows.Forms.CheckBox
        Me.Timeout_Fail_Buffer = New System.Windows.Forms.TextBox
        Me.txtTimeOutFail = New System.Windows.Forms.TextBox
        Me.chkTimeoutFail = New System.Windows.Forms.CheckBox
        CType(Me.dgReProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(44, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 14)
        Me.Label1.TabIndex = 127
        Me.Label1.Text = "Channel :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgReProcess
        '
        Me.dgReProcess.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dgReProcess.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgReProcess.DataMember = ""
        Me.dgReProcess.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgReProcess.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgReProcess.Location = New System.Drawing.Point(20, 210)
        Me.dgReProcess.Name = "dgReProcess"
        Me.dgReProcess.PreferredColumnWidth = 98
        Me.dgReProcess.ReadOnly = True
        Me.dgReProcess.RowHeaderWidth = 20
        Me.dgReProcess.Size = New System.Drawing.Size(779, 281)
        Me.dgReProcess.TabIndex = 10
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(366, 497)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(61, 23)
        Me.cmdclose.TabIndex = 11
        Me.cmdclose.Text = "Close"
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(661, 88)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(61, 23)
        Me.cmdcancel.TabIndex = 9
        Me.cmdcancel.Text = "Cancel"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(720, 29)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(61, 23)
        Me.cmdsave.TabIndex = 7
        Me.cmdsave.Text = "Save"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(661, 52)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(61, 23)
        Me.cmddelete.TabIndex = 8
        Me.cmddelete.Text = "Delete"
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(661, 6)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(61, 23)
        Me.cmdedit.TabIndex = 6
        Me.cmdedit.Text = "Edit"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(603, 30)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(61, 23)
        Me.cmdadd.TabIndex = 5
        Me.cmdadd.Text = "Add"
        '
        'lblcount
        '
        Me.lblcount.AutoSize = True
        Me.lblcount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcount.Location = New System.Drawing.Point(703, 123)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 13)
        Me.lblcount.TabIndex = 140
        Me.lblcount.Text = "<>"
        '
        'cmbChannel
        '
        Me.cmbChannel.FormattingEnabled = True
        Me.cmbChannel.Location = New System.Drawing.Point(103, 12)
        Me.cmbChannel.Name = "cmbChannel"
        Me.cmbChannel.Size = New System.Drawing.Size(121, 21)
        Me.cmbChannel.TabIndex = 141
        '
        'chkTimeout
        '
        Me.chkTimeout.AutoSize = True
        Me.chkTimeout.Location = New System.Drawing.Point(38, 61)
        Me.chkTimeout.Name = "chkTimeout"
        Me.chkTimeout.Size = New System.Drawing.Size(136, 17)
        Me.chkTimeout.TabIndex = 142
        Me.chkTimeout.Text = "Timeout to Pending"
        Me.chkTimeout.UseVisualStyleBackColor = True
        '
        'chkInProcess
        '
        Me.chkInProcess.AutoSize = True
        Me.chkInProcess.Location = New System.Drawing.Point(38, 90)
        Me.chkInProcess.Name = "chkInProcess"
        Me.chkInProcess.Size = New System.Drawing.Size(149, 17)
        Me.chkInProcess.TabIndex = 143
        Me.chkInProcess.Text = "InProcess To Pending"
        Me.chkInProcess.UseVisualStyleBackColor = True
        '
        'txtTimeOut
        '
        Me.txtTimeOut.Location = New System.Drawing.Point(198, 57)
        Me.txtTimeOut.Name = "txtTimeOut"
        Me.txtTimeOut.Size = New System.Drawing.Size(55, 21)
        Me.txtTimeOut.TabIndex = 144
        '
        'txtInProcess
        '
        Me.txtInProcess.Location = New System.Drawing.Point(198, 88)
        Me.txtInProcess.Name = "txtInProcess"
        Me.txtInProcess.Size = New System.Drawing.Size(55, 21)
        Me.txtInProcess.TabIndex = 145
        '
        'Timeout_Buffer
        '
        Me.Timeout_Buffer.Location = New System.Drawing.Point(259, 57)
        Me.Timeout_Buffer.Name = "Timeout_Buffer"
        Me.Timeout_Buffer.Size = New System.Drawing.Size(55, 21)
        Me.Timeout_Buffer.TabIndex = 146
        '
        'InProcess_Buffer
        '
        Me.InProcess_Buffer.Location = New System.Drawing.Point(259, 88)
        Me.InProcess_Buffer.Name = "InProcess_Buffer"
        Me.InProcess_Buffer.Size = New System.Drawing.Size(55, 21)
        Me.InProcess_Buffer.TabIndex = 147
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(38, 187)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(61, 17)
        Me.chkActive.TabIndex = 148
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'InProcess_Succ_Buffer
        '
        Me.InProcess_Succ_Buffer.Location = New System.Drawing.Point(471, 12)
        Me.InProcess_Succ_Buffer.Name = "InProcess_Succ_Buffer"
        Me.InProcess_Succ_Buffer.Size = New System.Drawing.Size(55, 21)
        Me.InProcess_Succ_Buffer.TabIndex = 151
        Me.InProcess_Succ_Buffer.Visible = False
        '
        'txtInProcessSucc
        '
        Me.txtInProcessSucc.Location = New System.Drawing.Point(410, 12)
        Me.txtInProcessSucc.Name = "txtInProcessSucc"
        Me.txtInProcessSucc.Size = New System.Drawing.Size(55, 21)
        Me.txtInProcessSucc.TabIndex = 150
        Me.txtInProcessSucc.Visible = False
        '
        'chkInProcessSucc
        '
        Me.chkInProcessSucc.AutoSize = True
        Me.chkInProcessSucc.Location = New System.Drawing.Point(250, 14)
        Me.chkInProcessSucc.Name = "chkInProcessSucc"
        Me.chkInProcessSucc.Size = New System.Drawing.Size(150, 17)
        Me.chkInProcessSucc.TabIndex = 149
        Me.chkInProcessSucc.Text = "InProcess To Success"
        Me.chkInProcessSucc.UseVisualStyleBackColor = True
        Me.chkInProcessSucc.Visible = False
        '
        'InProcess_Fail_Buffer
        '
        Me.InProcess_Fail_Buffer.Location = New System.Drawing.Point(259, 121)
        Me.InProcess_Fail_Buffer.Name = "InProcess_Fail_Buffer"
        Me.InProcess_Fail_Buffer.Size = New System.Drawing.Size(55, 21)
        Me.InProcess_Fail_Buffer.TabIndex = 154
        '
        'txtInProcessFail
        '
        Me.txtInProcessFail.Location = New System.Drawing.Point(198, 121)
        Me.txtInProcessFail.Name = "txtInProcessFail"
        Me.txtInProcessFail.Size = New System.Drawing.Size(55, 21)
        Me.txtInProcessFail.TabIndex = 153
        '
        'chkInProcessFail
        '
        Me.chkInProcessFail.AutoSize = True
        Me.chkInProcessFail.Location = New System.Drawing.Point(38, 123)
        Me.chkInProcessFail.Name = "chkInProcessFail"
        Me.chkInProcessFail.Size = New System.Drawing.Size(123, 17)
        Me.chkInProcessFail.TabIndex = 152
        Me.chkInProcessFail.Text = "InProcess To Fail"
        Me.chkInProcessFail.UseVisualStyleBackColor = True
        '
        'Timeout_Succ_Buffer
        '
        Me.Timeout_Succ_Buffer.Location = New System.Drawing.Point(259, 155)
        Me.Timeout_Succ_Buffer.Name = "Timeout_Succ_Buffer"
        Me.Timeout_Succ_Buffer.Size = New System.Drawing.Size(55, 21)
        Me.Timeout_Succ_Buffer.TabIndex = 157
        '
        'txtTimeOutSucc
        '
        Me.txtTimeOutSucc.Location = New System.Drawing.Point(198, 155)
        Me.txtTimeOutSucc.Name = "txtTimeOutSucc"
        Me.txtTimeOutSucc.Size = New System.Drawing.Size(55, 21)
        Me.txtTimeOutSucc.TabIndex = 156
        '
        'chkTimeoutSucc
        '
        Me.chkTimeoutSucc.AutoSize = True
        Me.chkTimeoutSucc.Location = New System.Drawing.Point(38, 157)
        Me.chkTimeoutSucc.Name = "chkTimeoutSucc"
        Me.chkTimeoutSucc.Size = New System.Drawing.Size(140, 17)
        Me.chkTimeoutSucc.TabIndex = 155
        Me.chkTimeoutSucc.Text = "Timeout To Success"
        Me.chkTimeoutSucc.UseVisualStyleBackColor = True
        '
        'Timeout_Fail_Buffer
        '
        Me.Timeout_Fail_Buffer.Location = New System.Drawing.Point(575, 155)
        Me.Timeout_Fail_Buffer.Name = "Timeout_Fail_Buffer"
        Me.Timeout_Fail_Buffer.Size = New System.Drawing.Size(55, 21)
        Me.Timeout_Fail_Buffer.TabIndex = 160
        '
        'txtTimeOutFail
        '
        Me.txtTimeOutFail.Location = New System.Drawing.Point(514, 155)
        Me.txtTimeOutFail.Name = "txtTimeOutFail"
        Me.txtTimeOutFail.Size = New System.Drawing.Size(55, 21)
        Me.txtTimeOutFail.TabIndex = 159
        '
        'chkTimeoutFail
        '
        Me.chkTimeoutFail.AutoSize = True
        Me.chkTimeoutFail.Location = New System.Drawing.Point(385, 157)
        Me.chkTimeoutFail.Name = "chkTimeoutFail"
        Me.chkTimeoutFail.Size = New System.Drawing.Size(113, 17)
        Me.chkTimeoutFail.TabIndex = 158
        Me.chkTimeoutFail.Text = "Timeout To Fail"
        Me.chkTimeoutFail.UseVisualStyleBackColor = True
        '
        'frmReProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(821, 526)
        Me.Controls.Add(Me.Timeout_Fail_Buffer)
        Me.Controls.Add(Me.txtTimeOutFail)
        Me.Controls.Add(Me.chkTimeoutFail)
        Me.Controls.Add(Me.Timeout_Succ_Buffer)
        Me.Controls.Add(Me.txtTimeOutSucc)
        Me.Controls.Add(Me.chkTimeoutSucc)
        Me.Controls.Add(Me.InProcess_Fail_Buffer)
        Me.Controls.Add(Me.txtInProcessFail)
        Me.Controls.Add(Me.chkInProcessFail)
        Me.Controls.Add(Me.InProcess_Succ_Buffer)
        Me.Controls.Add(Me.txtInProcessSucc)
        Me.Controls.Add(Me.chkInProcessSucc)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.InProcess_Buffer)
        Me.Controls.Add(Me.Timeout_Buffer)
        Me.Controls.Add(Me.txtInProcess)
        Me.Controls.Add(Me.txtTimeOut)
        Me.Controls.Add(Me.chkInProcess)
        Me.Controls.Add(Me.chkTimeout)
        Me.Controls.Add(Me.cmbChannel)
        Me.Controls.Add(Me.lblcount)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdedit)
        Me.Controls.Add(Me.cmdadd)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.dgReProcess)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmReProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ReProcess"
        CType(Me.dgReProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgReProcess As System.Windows.Forms.DataGrid
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents cmdedit As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents lblcount As System.Windows.Forms.Label
    Friend WithEvents cmbChannel As System.Windows.Forms.ComboBox
    Friend WithEvents chkTimeout As System.Windows.Forms.CheckBox
    Friend WithEvents chkInProcess As System.Windows.Forms.CheckBox
    Friend WithEvents txtTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents txtInProcess As System.Windows.Forms.TextBox
    Friend WithEvents Timeout_Buffer As System.Windows.Forms.TextBox
    Friend WithEvents InProcess_Buffer As System.Windows.Forms.TextBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents InProcess_Succ_Buffer As System.Windows.Forms.TextBox
    Friend WithEvents txtInProcessSucc As System.Windows.Forms.TextBox
    Friend WithEvents chkInProcessSucc As System.Windows.Forms.CheckBox
    Friend WithEvents InProcess_Fail_Buffer As System.Windows.Forms.TextBox
    Friend WithEvents txtInProcessFail As System.Windows.Forms.TextBox
    Friend WithEvents chkInProcessFail As System.Windows.Forms.CheckBox
    Friend WithEvents Timeout_Succ_Buffer As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeOutSucc As System.Windows.Forms.TextBox
    Friend WithEvents chkTimeoutSucc As System.Windows.Forms.CheckBox
    Friend WithEvents Timeout_Fail_Buffer As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeOutFail As System.Windows.Forms.TextBox
    Friend WithEvents chkTimeoutFail As System.Windows.Forms.CheckBox
End Class
