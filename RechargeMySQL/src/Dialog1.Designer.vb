<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdregister As System.Windows.Forms.Button
    Friend WithEvents txtlibkey As System.Windows.Forms.TextBox
    Friend WithEvents txtuser As System.Windows.Forms.TextBox
    Friend WithEvents PanelPwd As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents lblWalkInWrong As System.Windows.Forms.Label
    Friend WithEvents txtPword As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents btnDeact As System.Windows.Forms.Button
    Friend WithEvents txtsoftcode As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdregister = New System.Windows.Forms.Button
        Me.txtlibkey = New System.Windows.Forms.TextBox
        Me.txtuser = New System.Windows.Forms.TextBox
        Me.txtsoftcode = New System.Windows.Forms.TextBox
        Me.PanelPwd = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnEnter = New System.Windows.Forms.Button
        Me.lblWalkInWrong = New System.Windows.Forms.Label
        Me.txtPword = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.btnDeact = New System.Windows.Forms.Button
        Me.PanelPwd.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(400, 48)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Please call Brasatix Software Systems to register. You will need the software code " & _
            "printed above to register, so please make sure you have it with you when you call." & _
            ""
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 16)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Email: info@vendor.example"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 16)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Website: www.vendor.example"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(160, 16)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Brasatix @ Ahmedabad"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 16)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Phone: +91-00-00000000"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 16)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Mobile: +91 0000000000"
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.Location = New System.Drawing.Point(240, 288)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(168, 24)
        Me.cmdcancel.TabIndex = 4
        Me.cmdcancel.Text = "Cancel"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(-3, 264)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 16)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Your Liberation Key:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Your Name:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-3, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 16)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Your software code is:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdregister
        '
        Me.cmdregister.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdregister.Location = New System.Drawing.Point(16, 288)
        Me.cmdregister.Name = "cmdregister"
        Me.cmdregister.Size = New System.Drawing.Size(176, 23)
        Me.cmdregister.TabIndex = 3
        Me.cmdregister.Text = "Register"
        '
        'txtlibkey
        '
        Me.txtlibkey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtlibkey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtlibkey.Location = New System.Drawing.Point(144, 264)
        Me.txtlibkey.Name = "txtlibkey"
        Me.txtlibkey.Size = New System.Drawing.Size(272, 20)
        Me.txtlibkey.TabIndex = 2
        '
        'txtuser
        '
        Me.txtuser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtuser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtuser.Location = New System.Drawing.Point(144, 232)
        Me.txtuser.Name = "txtuser"
        Me.txtuser.Size = New System.Drawing.Size(272, 20)
        Me.txtuser.TabIndex = 1
        '
        'txtsoftcode
        '
        Me.txtsoftcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtsoftcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsoftcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtsoftcode.Location = New System.Drawing.Point(144, 16)
        Me.txtsoftcode.Name = "txtsoftcode"
        Me.txtsoftcode.ReadOnly = True
        Me.txtsoftcode.Size = New System.Drawing.Size(272, 20)
        Me.txtsoftcode.TabIndex = 0
        '
        'PanelPwd
        '
        Me.PanelPwd.BackColor = System.Drawing.Color.Gray
        Me.PanelPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPwd.Controls.Add(Me.btnClose)
        Me.PanelPwd.Controls.Add(Me.btnEnter)
        Me.PanelPwd.Controls.Add(Me.lblWalkInWrong)
        Me.PanelPwd.Controls.Add(Me.txtPword)
        Me.PanelPwd.Controls.Add(Me.Label72)
        Me.PanelPwd.Location = New System.Drawing.Point(78, 76)
        Me.PanelPwd.Name = "PanelPwd"
        Me.PanelPwd.Size = New System.Drawing.Size(286, 102)
        Me.PanelPwd.TabIndex = 323
        Me.PanelPwd.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(177, 71)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 314
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnEnter
        '
        Me.btnEnter.Location = New System.Drawing.Point(51, 71)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(75, 23)
        Me.btnEnter.TabIndex = 313
        Me.btnEnter.Text = "Enter"
        Me.btnEnter.UseVisualStyleBackColor = True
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
        'txtPword
        '
        Me.txtPword.Location = New System.Drawing.Point(119, 24)
        Me.txtPword.Name = "txtPword"
        Me.txtPword.Size = New System.Drawing.Size(150, 20)
        Me.txtPword.TabIndex = 311
        Me.txtPword.UseSystemPasswordChar = True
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
        'btnDeact
        '
        Me.btnDeact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeact.Location = New System.Drawing.Point(16, 288)
        Me.btnDeact.Name = "btnDeact"
        Me.btnDeact.Size = New System.Drawing.Size(176, 23)
        Me.btnDeact.TabIndex = 315
        Me.btnDeact.Text = "DeActivate Demo"
        Me.btnDeact.Visible = False
        '
        'Dialog1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(440, 318)
        Me.Controls.Add(Me.btnDeact)
        Me.Controls.Add(Me.PanelPwd)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdregister)
        Me.Controls.Add(Me.txtlibkey)
        Me.Controls.Add(Me.txtuser)
        Me.Controls.Add(Me.txtsoftcode)
        Me.Name = "Dialog1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brasatix Recharge System : Registration"
        Me.PanelPwd.ResumeLayout(False)
        Me.PanelPwd.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
