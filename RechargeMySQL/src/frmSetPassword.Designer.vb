<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetPassword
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOldPword = New System.Windows.Forms.TextBox()
        Me.txtNewPword = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblpword = New System.Windows.Forms.Label()
        Me.lblChangePword = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Old Password :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "New Password :"
        '
        'txtOldPword
        '
        Me.txtOldPword.Location = New System.Drawing.Point(96, 40)
        Me.txtOldPword.Name = "txtOldPword"
        Me.txtOldPword.Size = New System.Drawing.Size(123, 20)
        Me.txtOldPword.TabIndex = 2
        Me.txtOldPword.UseSystemPasswordChar = True
        '
        'txtNewPword
        '
        Me.txtNewPword.Location = New System.Drawing.Point(96, 81)
        Me.txtNewPword.Name = "txtNewPword"
        Me.txtNewPword.Size = New System.Drawing.Size(123, 20)
        Me.txtNewPword.TabIndex = 3
        Me.txtNewPword.UseSystemPasswordChar = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(96, 135)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblpword
        '
        Me.lblpword.AutoSize = True
        Me.lblpword.ForeColor = System.Drawing.Color.DarkRed
        Me.lblpword.Location = New System.Drawing.Point(96, 113)
        Me.lblpword.Name = "lblpword"
        Me.lblpword.Size = New System.Drawing.Size(0, 13)
        Me.lblpword.TabIndex = 5
        '
        'lblChangePword
        '
        Me.lblChangePword.AutoSize = True
        Me.lblChangePword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangePword.Location = New System.Drawing.Point(45, 11)
        Me.lblChangePword.Name = "lblChangePword"
        Me.lblChangePword.Size = New System.Drawing.Size(187, 16)
        Me.lblChangePword.TabIndex = 316
        Me.lblChangePword.Text = "Default password is demo123."
        '
        'frmSetPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(268, 181)
        Me.Controls.Add(Me.lblChangePword)
        Me.Controls.Add(Me.lblpword)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtNewPword)
        Me.Controls.Add(Me.txtOldPword)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmSetPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOldPword As System.Windows.Forms.TextBox
    Friend WithEvents txtNewPword As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblpword As System.Windows.Forms.Label
    Friend WithEvents lblChangePword As System.Windows.Forms.Label
End Class
