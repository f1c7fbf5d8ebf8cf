<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPortSetting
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
        Me.cmbbaud = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbparity = New System.Windows.Forms.ComboBox
        Me.cmbdatabits = New System.Windows.Forms.ComboBox
        Me.cmbstopbits = New System.Windows.Forms.ComboBox
        Me.cmbhandshake = New System.Windows.Forms.ComboBox
        Me.cmdsave = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.txtchannel1 = New System.Windows.Forms.TextBox
        Me.cmdapply = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmbbaud
        '
        Me.cmbbaud.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbbaud.FormattingEnabled = True
        Me.cmbbaud.Items.AddRange(New Object() {"110", "300", "1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200", "230400", "460800", "921600"})
        Me.cmbbaud.Location = New System.Drawing.Point(97, 43)
        Me.cmbbaud.Name = "cmbbaud"
        Me.cmbbaud.Size = New System.Drawing.Size(169, 21)
        Me.cmbbaud.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(36, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 14)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "COM Port :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 46)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 14)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Baud Rate :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(54, 77)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 14)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Parity :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(38, 108)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 14)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Data Bits :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(38, 139)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 14)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Stop Bits :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(26, 170)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 14)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "HandShake :"
        '
        'cmbparity
        '
        Me.cmbparity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbparity.FormattingEnabled = True
        Me.cmbparity.Items.AddRange(New Object() {"2:Parity.Even", "1:Parity.Mark", "0:Parity.None", "3:Parity.Odd", "4:Parity.Space"})
        Me.cmbparity.Location = New System.Drawing.Point(97, 74)
        Me.cmbparity.Name = "cmbparity"
        Me.cmbparity.Size = New System.Drawing.Size(169, 21)
        Me.cmbparity.TabIndex = 2
        '
        'cmbdatabits
        '
        Me.cmbdatabits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbdatabits.FormattingEnabled = True
        Me.cmbdatabits.Items.AddRange(New Object() {"5", "6", "7", "8"})
        Me.cmbdatabits.Location = New System.Drawing.Point(97, 105)
        Me.cmbdatabits.Name = "cmbdatabits"
        Me.cmbdatabits.Size = New System.Drawing.Size(169, 21)
        Me.cmbdatabits.TabIndex = 3
        '
        'cmbstopbits
        '
        Me.cmbstopbits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbstopbits.FormattingEnabled = True
        Me.cmbstopbits.Items.AddRange(New Object() {"0:StopBits.None", "1:StopBits.One", "3:StopBits.OnePointFive", "2:StopBits.Two"})
        Me.cmbstopbits.Location = New System.Drawing.Point(97, 136)
        Me.cmbstopbits.Name = "cmbstopbits"
        Me.cmbstopbits.Size = New System.Drawing.Size(169, 21)
        Me.cmbstopbits.TabIndex = 4
        '
        'cmbhandshake
        '
        Me.cmbhandshake.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbhandshake.FormattingEnabled = True
        Me.cmbhandshake.Items.AddRange(New Object() {"0:Handshake.None", "2:Handshake.RequestToSend", "3:Handshake.RequestToSendXOnXOff", "1:Handshake.XOnXOff"})
        Me.cmbhandshake.Location = New System.Drawing.Point(97, 167)
        Me.cmbhandshake.Name = "cmbhandshake"
        Me.cmbhandshake.Size = New System.Drawing.Size(169, 21)
        Me.cmbhandshake.TabIndex = 5
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.Location = New System.Drawing.Point(10, 205)
        Me.cmdsave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(80, 25)
        Me.cmdsave.TabIndex = 6
        Me.cmdsave.Text = "Save"
        Me.cmdsave.UseVisualStyleBackColor = False
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.Location = New System.Drawing.Point(215, 205)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(84, 25)
        Me.cmdclose.TabIndex = 7
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = False
        '
        'txtchannel1
        '
        Me.txtchannel1.Enabled = False
        Me.txtchannel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtchannel1.Location = New System.Drawing.Point(97, 12)
        Me.txtchannel1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtchannel1.Name = "txtchannel1"
        Me.txtchannel1.Size = New System.Drawing.Size(70, 21)
        Me.txtchannel1.TabIndex = 60
        Me.txtchannel1.Text = "Channel1"
        '
        'cmdapply
        '
        Me.cmdapply.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdapply.Location = New System.Drawing.Point(110, 205)
        Me.cmdapply.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdapply.Name = "cmdapply"
        Me.cmdapply.Size = New System.Drawing.Size(85, 25)
        Me.cmdapply.TabIndex = 61
        Me.cmdapply.Text = "Apply to All"
        Me.cmdapply.UseVisualStyleBackColor = False
        '
        'frmPortSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AntiqueWhite
        Me.ClientSize = New System.Drawing.Size(310, 242)
        Me.Controls.Add(Me.cmdapply)
        Me.Controls.Add(Me.txtchannel1)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.cmbhandshake)
        Me.Controls.Add(Me.cmbstopbits)
        Me.Controls.Add(Me.cmbdatabits)
        Me.Controls.Add(Me.cmbparity)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbbaud)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmPortSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ComPort Setting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbbaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbparity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbdatabits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbstopbits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbhandshake As System.Windows.Forms.ComboBox
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents txtchannel1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdapply As System.Windows.Forms.Button

End Class
