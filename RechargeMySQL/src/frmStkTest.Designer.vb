<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStkTest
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
        Me.txtStk = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtMob = New System.Windows.Forms.TextBox()
        Me.txtAmnt = New System.Windows.Forms.TextBox()
        Me.txtPin = New System.Windows.Forms.TextBox()
        Me.txtLog = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnClr = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPause = New System.Windows.Forms.RichTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtComPort = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtChnnlNumber = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbSimTool = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'txtStk
        '
        Me.txtStk.Location = New System.Drawing.Point(117, 136)
        Me.txtStk.Name = "txtStk"
        Me.txtStk.Size = New System.Drawing.Size(558, 58)
        Me.txtStk.TabIndex = 0
        Me.txtStk.Text = "S;S1;M1=128;R=36;M2=36,0,1;R=35;I=<mobileno>;R=35;I=<amt>;R=36;M3=36,0,2;R=35;I=" & _
            "<pin>;R=33;RI=33,0;R=19;RI=19,0"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(255, 617)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Execute"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtMob
        '
        Me.txtMob.Location = New System.Drawing.Point(117, 200)
        Me.txtMob.Name = "txtMob"
        Me.txtMob.Size = New System.Drawing.Size(143, 20)
        Me.txtMob.TabIndex = 2
        '
        'txtAmnt
        '
        Me.txtAmnt.Location = New System.Drawing.Point(117, 255)
        Me.txtAmnt.Name = "txtAmnt"
        Me.txtAmnt.Size = New System.Drawing.Size(143, 20)
        Me.txtAmnt.TabIndex = 3
        Me.txtAmnt.Text = "10"
        '
        'txtPin
        '
        Me.txtPin.Location = New System.Drawing.Point(117, 226)
        Me.txtPin.Name = "txtPin"
        Me.txtPin.Size = New System.Drawing.Size(143, 20)
        Me.txtPin.TabIndex = 4
        '
        'txtLog
        '
        Me.txtLog.Location = New System.Drawing.Point(118, 378)
        Me.txtLog.Name = "txtLog"
        Me.txtLog.Size = New System.Drawing.Size(558, 221)
        Me.txtLog.TabIndex = 5
        Me.txtLog.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 162)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Stk Format :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(47, 203)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Mobile No :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(59, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Amount :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(80, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Pin :"
        '
        'btnClr
        '
        Me.btnClr.Location = New System.Drawing.Point(372, 617)
        Me.btnClr.Name = "btnClr"
        Me.btnClr.Size = New System.Drawing.Size(75, 23)
        Me.btnClr.TabIndex = 10
        Me.btnClr.Text = "Clear"
        Me.btnClr.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 319)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Pause Setting :"
        '
        'txtPause
        '
        Me.txtPause.Location = New System.Drawing.Point(118, 290)
        Me.txtPause.Name = "txtPause"
        Me.txtPause.Size = New System.Drawing.Size(558, 58)
        Me.txtPause.TabIndex = 11
        Me.txtPause.Text = "100,200,300,400,500,600,700,800,900,1000,1100,1200,1300"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "ComPort Number :"
        '
        'txtComPort
        '
        Me.txtComPort.Location = New System.Drawing.Point(117, 100)
        Me.txtComPort.Name = "txtComPort"
        Me.txtComPort.Size = New System.Drawing.Size(143, 20)
        Me.txtComPort.TabIndex = 14
        Me.txtComPort.Text = "COM"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(15, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(185, 13)
        Me.Label7.TabIndex = 313
        Me.Label7.Text = "Note : For Developer Use Only."
        '
        'txtChnnlNumber
        '
        Me.txtChnnlNumber.Location = New System.Drawing.Point(117, 74)
        Me.txtChnnlNumber.Name = "txtChnnlNumber"
        Me.txtChnnlNumber.Size = New System.Drawing.Size(143, 20)
        Me.txtChnnlNumber.TabIndex = 315
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 13)
        Me.Label8.TabIndex = 314
        Me.Label8.Text = "Channel Number :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(51, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 316
        Me.Label9.Text = "Sim Tool  :"
        '
        'cmbSimTool
        '
        Me.cmbSimTool.FormattingEnabled = True
        Me.cmbSimTool.Items.AddRange(New Object() {"Wave Com", "Siemens TC35i"})
        Me.cmbSimTool.Location = New System.Drawing.Point(117, 45)
        Me.cmbSimTool.Name = "cmbSimTool"
        Me.cmbSimTool.Size = New System.Drawing.Size(121, 21)
        Me.cmbSimTool.TabIndex = 317
        '
        'frmStkTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(740, 668)
        Me.Controls.Add(Me.cmbSimTool)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtChnnlNumber)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtComPort)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPause)
        Me.Controls.Add(Me.btnClr)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.txtPin)
        Me.Controls.Add(Me.txtAmnt)
        Me.Controls.Add(Me.txtMob)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtStk)
        Me.Name = "frmStkTest"
        Me.Text = "Stk Testing"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtStk As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtMob As System.Windows.Forms.TextBox
    Friend WithEvents txtAmnt As System.Windows.Forms.TextBox
    Friend WithEvents txtPin As System.Windows.Forms.TextBox
    Friend WithEvents txtLog As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnClr As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPause As System.Windows.Forms.RichTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtComPort As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtChnnlNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbSimTool As System.Windows.Forms.ComboBox
End Class
