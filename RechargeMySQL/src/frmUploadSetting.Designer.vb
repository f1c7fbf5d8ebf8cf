<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUploadSetting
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
        Me.PanelWalkinPwd = New System.Windows.Forms.Panel()
        Me.btnWalkInClose = New System.Windows.Forms.Button()
        Me.btnWalkInEnter = New System.Windows.Forms.Button()
        Me.lblWalkInWrong = New System.Windows.Forms.Label()
        Me.txtWalkInPword = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbCircle = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.PanelWalkinPwd.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.PanelWalkinPwd.Location = New System.Drawing.Point(12, 67)
        Me.PanelWalkinPwd.Name = "PanelWalkinPwd"
        Me.PanelWalkinPwd.Size = New System.Drawing.Size(308, 102)
        Me.PanelWalkinPwd.TabIndex = 320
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
        Me.lblWalkInWrong.Size = New System.Drawing.Size(0, 13)
        Me.lblWalkInWrong.TabIndex = 312
        '
        'txtWalkInPword
        '
        Me.txtWalkInPword.Location = New System.Drawing.Point(119, 24)
        Me.txtWalkInPword.Name = "txtWalkInPword"
        Me.txtWalkInPword.Size = New System.Drawing.Size(150, 20)
        Me.txtWalkInPword.TabIndex = 311
        Me.txtWalkInPword.UseSystemPasswordChar = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(4, 27)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(87, 13)
        Me.Label72.TabIndex = 310
        Me.Label72.Text = "Enter Password :"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbCircle)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnUpload)
        Me.Panel1.Location = New System.Drawing.Point(20, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(282, 171)
        Me.Panel1.TabIndex = 325
        '
        'cmbCircle
        '
        Me.cmbCircle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCircle.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCircle.FormattingEnabled = True
        Me.cmbCircle.Items.AddRange(New Object() {"Andhra Pradesh", "Assam", "Bihar", "Chennai", "Delhi", "Gujarat", "Haryana", "Himachal Pradesh", "JK", "Karnataka", "Kerala", "Kolkata", "Madhya Pradesh", "Maharashtra", "Mumbai", "North East", "Orissa", "Punjab", "Rajasthan", "Tamil Nadu", "Uttar Pradesh (E)", "Uttar Pradesh (W)", "UTTARANCHAL", "West Bengal"})
        Me.cmbCircle.Location = New System.Drawing.Point(90, 74)
        Me.cmbCircle.Name = "cmbCircle"
        Me.cmbCircle.Size = New System.Drawing.Size(121, 21)
        Me.cmbCircle.TabIndex = 327
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(41, 77)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 14)
        Me.Label11.TabIndex = 328
        Me.Label11.Text = "Circle :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(270, 16)
        Me.Label1.TabIndex = 326
        Me.Label1.Text = "It will Upload Setting of all On Channel"
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(90, 112)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(75, 23)
        Me.btnUpload.TabIndex = 325
        Me.btnUpload.Text = "Upload"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'frmUploadSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(324, 262)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelWalkinPwd)
        Me.Name = "frmUploadSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Upload Setting"
        Me.PanelWalkinPwd.ResumeLayout(False)
        Me.PanelWalkinPwd.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelWalkinPwd As System.Windows.Forms.Panel
    Friend WithEvents btnWalkInClose As System.Windows.Forms.Button
    Friend WithEvents btnWalkInEnter As System.Windows.Forms.Button
    Friend WithEvents lblWalkInWrong As System.Windows.Forms.Label
    Friend WithEvents txtWalkInPword As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbCircle As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnUpload As System.Windows.Forms.Button
End Class
