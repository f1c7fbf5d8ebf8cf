<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRechargeApi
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
      Me.Label10 = New System.Windows.Forms.Label()
      Me.Label9 = New System.Windows.Forms.Label()
      Me.txtPassword = New System.Windows.Forms.TextBox()
      Me.Label8 = New System.Windows.Forms.Label()
      Me.txtUName = New System.Windows.Forms.TextBox()
      Me.cmdcancel = New System.Windows.Forms.Button()
      Me.lblcount = New System.Windows.Forms.Label()
      Me.cmdsave = New System.Windows.Forms.Button()
      Me.cmddelete = New System.Windows.Forms.Button()
      Me.cmdedit = New System.Windows.Forms.Button()
      Me.cmdadd = New System.Windows.Forms.Button()
      Me.cmdclose = New System.Windows.Forms.Button()
      Me.dgsms = New System.Windows.Forms.DataGrid()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.cmbapptype = New System.Windows.Forms.ComboBox()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.cmbsimapp = New System.Windows.Forms.ComboBox()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.cmbRechLogic = New System.Windows.Forms.ComboBox()
      Me.txtUrl = New System.Windows.Forms.TextBox()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.txtfrom = New System.Windows.Forms.TextBox()
      Me.cmbSettingName = New System.Windows.Forms.ComboBox()
      Me.Label6 = New System.Windows.Forms.Label()
      CType(Me.dgsms, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'Label10
      '
      Me.Label10.AutoSize = True
      Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label10.ForeColor = System.Drawing.Color.Blue
      Me.Label10.Location = New System.Drawing.Point(268, 73)
      Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label10.Name = "Label10"
      Me.Label10.Size = New System.Drawing.Size(193, 15)
      Me.Label10.TabIndex = 176
      Me.Label10.Text = "(Use <mobileno>,<amt>,<pinno>)"
      Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'Label9
      '
      Me.Label9.AutoSize = True
      Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label9.Location = New System.Drawing.Point(57, 189)
      Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label9.Name = "Label9"
      Me.Label9.Size = New System.Drawing.Size(63, 14)
      Me.Label9.TabIndex = 175
      Me.Label9.Text = "Password :"
      Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'txtPassword
      '
      Me.txtPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtPassword.Location = New System.Drawing.Point(122, 189)
      Me.txtPassword.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
      Me.txtPassword.Name = "txtPassword"
      Me.txtPassword.Size = New System.Drawing.Size(138, 21)
      Me.txtPassword.TabIndex = 162
      '
      'Label8
      '
      Me.Label8.AutoSize = True
      Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label8.Location = New System.Drawing.Point(57, 165)
      Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(63, 14)
      Me.Label8.TabIndex = 174
      Me.Label8.Text = "UserName :"
      Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'txtUName
      '
      Me.txtUName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtUName.Location = New System.Drawing.Point(122, 158)
      Me.txtUName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
      Me.txtUName.Name = "txtUName"
      Me.txtUName.Size = New System.Drawing.Size(138, 21)
      Me.txtUName.TabIndex = 161
      '
      'cmdcancel
      '
      Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdcancel.Location = New System.Drawing.Point(570, 142)
      Me.cmdcancel.Name = "cmdcancel"
      Me.cmdcancel.Size = New System.Drawing.Size(70, 25)
      Me.cmdcancel.TabIndex = 167
      Me.cmdcancel.Text = "Cancel"
      '
      'lblcount
      '
      Me.lblcount.AutoSize = True
      Me.lblcount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblcount.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblcount.Location = New System.Drawing.Point(567, 197)
      Me.lblcount.Name = "lblcount"
      Me.lblcount.Size = New System.Drawing.Size(25, 13)
      Me.lblcount.TabIndex = 173
      Me.lblcount.Text = "<>"
      '
      'cmdsave
      '
      Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdsave.Location = New System.Drawing.Point(649, 70)
      Me.cmdsave.Name = "cmdsave"
      Me.cmdsave.Size = New System.Drawing.Size(70, 25)
      Me.cmdsave.TabIndex = 165
      Me.cmdsave.Text = "Save"
      '
      'cmddelete
      '
      Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmddelete.Location = New System.Drawing.Point(570, 101)
      Me.cmddelete.Name = "cmddelete"
      Me.cmddelete.Size = New System.Drawing.Size(70, 25)
      Me.cmddelete.TabIndex = 166
      Me.cmddelete.Text = "Delete"
      '
      'cmdedit
      '
      Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdedit.Location = New System.Drawing.Point(568, 41)
      Me.cmdedit.Name = "cmdedit"
      Me.cmdedit.Size = New System.Drawing.Size(70, 25)
      Me.cmdedit.TabIndex = 164
      Me.cmdedit.Text = "Edit"
      '
      'cmdadd
      '
      Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdadd.Location = New System.Drawing.Point(485, 67)
      Me.cmdadd.Name = "cmdadd"
      Me.cmdadd.Size = New System.Drawing.Size(70, 25)
      Me.cmdadd.TabIndex = 163
      Me.cmdadd.Text = "Add"
      '
      'cmdclose
      '
      Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdclose.Location = New System.Drawing.Point(342, 499)
      Me.cmdclose.Name = "cmdclose"
      Me.cmdclose.Size = New System.Drawing.Size(70, 25)
      Me.cmdclose.TabIndex = 169
      Me.cmdclose.Text = "Close"
      '
      'dgsms
      '
      Me.dgsms.AccessibleRole = System.Windows.Forms.AccessibleRole.None
      Me.dgsms.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.dgsms.DataMember = ""
      Me.dgsms.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.dgsms.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.dgsms.HeaderForeColor = System.Drawing.SystemColors.ControlText
      Me.dgsms.Location = New System.Drawing.Point(10, 271)
      Me.dgsms.Name = "dgsms"
      Me.dgsms.PreferredColumnWidth = 95
      Me.dgsms.ReadOnly = True
      Me.dgsms.RowHeaderWidth = 20
      Me.dgsms.Size = New System.Drawing.Size(725, 220)
      Me.dgsms.TabIndex = 168
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.Location = New System.Drawing.Point(31, 101)
      Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(89, 14)
      Me.Label1.TabIndex = 172
      Me.Label1.Text = "Recharge Logic :"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'cmbapptype
      '
      Me.cmbapptype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cmbapptype.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmbapptype.FormattingEnabled = True
      Me.cmbapptype.Items.AddRange(New Object() {"BP", "DTH", "PP", "RR", "STV"})
      Me.cmbapptype.Location = New System.Drawing.Point(122, 69)
      Me.cmbapptype.Name = "cmbapptype"
      Me.cmbapptype.Size = New System.Drawing.Size(138, 21)
      Me.cmbapptype.TabIndex = 159
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label4.Location = New System.Drawing.Point(28, 72)
      Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(92, 14)
      Me.Label4.TabIndex = 171
      Me.Label4.Text = "Application Type :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
      Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'cmbsimapp
      '
      Me.cmbsimapp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cmbsimapp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmbsimapp.FormattingEnabled = True
      Me.cmbsimapp.Location = New System.Drawing.Point(122, 38)
      Me.cmbsimapp.Name = "cmbsimapp"
      Me.cmbsimapp.Size = New System.Drawing.Size(138, 21)
      Me.cmbsimapp.TabIndex = 158
      '
      'Label3
      '
      Me.Label3.AutoSize = True
      Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label3.Location = New System.Drawing.Point(5, 41)
      Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(115, 14)
      Me.Label3.TabIndex = 170
      Me.Label3.Text = "Recharge Application :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
      Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label2.Location = New System.Drawing.Point(75, 129)
      Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(45, 14)
      Me.Label2.TabIndex = 178
      Me.Label2.Text = "Api Url :"
      Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'cmbRechLogic
      '
      Me.cmbRechLogic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cmbRechLogic.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmbRechLogic.FormattingEnabled = True
      Me.cmbRechLogic.Items.AddRange(New Object() {"Brasatix", "BrasatixDesktop", "BrasatixDTH", "BrasatixWebApi", "BrasatixLanbedex", "CyberPlate", "Ecxpress", "GoProcessingLogic", "General Logic", "Hermes", "JoinLogic", "MoneyTransfer", "PreRecharge", "SmsAchariya", "SmsAchariya_Lapu"})
      Me.cmbRechLogic.Location = New System.Drawing.Point(122, 101)
      Me.cmbRechLogic.Name = "cmbRechLogic"
      Me.cmbRechLogic.Size = New System.Drawing.Size(138, 21)
      Me.cmbRechLogic.TabIndex = 179
      '
      'txtUrl
      '
      Me.txtUrl.Location = New System.Drawing.Point(122, 129)
      Me.txtUrl.Name = "txtUrl"
      Me.txtUrl.Size = New System.Drawing.Size(367, 20)
      Me.txtUrl.TabIndex = 181
      '
      'Label5
      '
      Me.Label5.AutoSize = True
      Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label5.Location = New System.Drawing.Point(60, 219)
      Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(60, 14)
      Me.Label5.TabIndex = 183
      Me.Label5.Text = "Sender ID :"
      Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'txtfrom
      '
      Me.txtfrom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtfrom.Location = New System.Drawing.Point(122, 216)
      Me.txtfrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
      Me.txtfrom.Name = "txtfrom"
      Me.txtfrom.Size = New System.Drawing.Size(138, 21)
      Me.txtfrom.TabIndex = 182
      '
      'cmbSettingName
      '
      Me.cmbSettingName.FormattingEnabled = True
      Me.cmbSettingName.Location = New System.Drawing.Point(122, 11)
      Me.cmbSettingName.Name = "cmbSettingName"
      Me.cmbSettingName.Size = New System.Drawing.Size(138, 21)
      Me.cmbSettingName.TabIndex = 185
      '
      'Label6
      '
      Me.Label6.AutoSize = True
      Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label6.Location = New System.Drawing.Point(43, 15)
      Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(76, 14)
      Me.Label6.TabIndex = 184
      Me.Label6.Text = "Setting Name :"
      Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'frmRechargeApi
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.Beige
      Me.ClientSize = New System.Drawing.Size(747, 540)
      Me.Controls.Add(Me.cmbSettingName)
      Me.Controls.Add(Me.Label6)
      Me.Controls.Add(Me.Label5)
      Me.Controls.Add(Me.txtfrom)
      Me.Controls.Add(Me.txtUrl)
      Me.Controls.Add(Me.cmbRechLogic)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.Label10)
      Me.Controls.Add(Me.Label9)
      Me.Controls.Add(Me.txtPassword)
      Me.Controls.Add(Me.Label8)
      Me.Controls.Add(Me.txtUName)
      Me.Controls.Add(Me.cmdcancel)
      Me.Controls.Add(Me.lblcount)
      Me.Controls.Add(Me.cmdsave)
      Me.Controls.Add(Me.cmddelete)
      Me.Controls.Add(Me.cmdedit)
      Me.Controls.Add(Me.cmdadd)
      Me.Controls.Add(Me.cmdclose)
      Me.Controls.Add(Me.dgsms)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.cmbapptype)
      Me.Controls.Add(Me.Label4)
      Me.Controls.Add(Me.cmbsimapp)
      Me.Controls.Add(Me.Label3)
      Me.Name = "frmRechargeApi"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Recharge Api Setting"
      CType(Me.dgsms, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents Label10 As System.Windows.Forms.Label
   Friend WithEvents Label9 As System.Windows.Forms.Label
   Private WithEvents txtPassword As System.Windows.Forms.TextBox
   Friend WithEvents Label8 As System.Windows.Forms.Label
   Private WithEvents txtUName As System.Windows.Forms.TextBox
   Friend WithEvents cmdcancel As System.Windows.Forms.Button
   Friend WithEvents lblcount As System.Windows.Forms.Label
   Friend WithEvents cmdsave As System.Windows.Forms.Button
   Friend WithEvents cmddelete As System.Windows.Forms.Button
   Friend WithEvents cmdedit As System.Windows.Forms.Button
   Friend WithEvents cmdadd As System.Windows.Forms.Button
   Friend WithEvents cmdclose As System.Windows.Forms.Button
   Friend WithEvents dgsms As System.Windows.Forms.DataGrid
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents cmbapptype As System.Windows.Forms.ComboBox
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents cmbsimapp As System.Windows.Forms.ComboBox
   Friend WithEvents Label3 As System.Windows.Forms.Label
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents cmbRechLogic As System.Windows.Forms.ComboBox
   Friend WithEvents txtUrl As System.Windows.Forms.TextBox
   Friend WithEvents Label5 As System.Windows.Forms.Label
   Private WithEvents txtfrom As System.Windows.Forms.TextBox
   Friend WithEvents cmbSettingName As System.Windows.Forms.ComboBox
   Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
