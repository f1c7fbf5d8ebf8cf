<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessageParser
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
        Me.cmbsimapp = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSuccessGram = New System.Windows.Forms.RichTextBox
        Me.txtSuccessMsg = New System.Windows.Forms.RichTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSuccessPhrse = New System.Windows.Forms.RichTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFailGram = New System.Windows.Forms.RichTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFailMsg = New System.Windows.Forms.RichTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFailPhrse = New System.Windows.Forms.RichTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtServiceDownGram = New System.Windows.Forms.RichTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtServiceDownMsg = New System.Windows.Forms.RichTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtServiceDownPhrse = New System.Windows.Forms.RichTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.lblcount = New System.Windows.Forms.Label
        Me.cmdsave = New System.Windows.Forms.Button
        Me.cmddelete = New System.Windows.Forms.Button
        Me.cmdedit = New System.Windows.Forms.Button
        Me.cmdadd = New System.Windows.Forms.Button
        Me.dgsms = New System.Windows.Forms.DataGrid
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdLoad2Dict = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        CType(Me.dgsms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbsimapp
        '
        Me.cmbsimapp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbsimapp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbsimapp.FormattingEnabled = True
        Me.cmbsimapp.Location = New System.Drawing.Point(135, 12)
        Me.cmbsimapp.Name = "cmbsimapp"
        Me.cmbsimapp.Size = New System.Drawing.Size(137, 21)
        Me.cmbsimapp.TabIndex = 144
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(77, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 14)
        Me.Label3.TabIndex = 145
        Me.Label3.Text = "Service :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(24, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 14)
        Me.Label1.TabIndex = 147
        Me.Label1.Text = "Success Grammer :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSuccessGram
        '
        Me.txtSuccessGram.Location = New System.Drawing.Point(134, 115)
        Me.txtSuccessGram.Name = "txtSuccessGram"
        Me.txtSuccessGram.Size = New System.Drawing.Size(223, 61)
        Me.txtSuccessGram.TabIndex = 148
        Me.txtSuccessGram.Text = ""
        '
        'txtSuccessMsg
        '
        Me.txtSuccessMsg.Location = New System.Drawing.Point(502, 115)
        Me.txtSuccessMsg.Name = "txtSuccessMsg"
        Me.txtSuccessMsg.Size = New System.Drawing.Size(223, 61)
        Me.txtSuccessMsg.TabIndex = 150
        Me.txtSuccessMsg.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(392, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 14)
        Me.Label2.TabIndex = 149
        Me.Label2.Text = "Success Message :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSuccessPhrse
        '
        Me.txtSuccessPhrse.Location = New System.Drawing.Point(850, 115)
        Me.txtSuccessPhrse.Name = "txtSuccessPhrse"
        Me.txtSuccessPhrse.Size = New System.Drawing.Size(223, 61)
        Me.txtSuccessPhrse.TabIndex = 152
        Me.txtSuccessPhrse.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(751, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 14)
        Me.Label4.TabIndex = 151
        Me.Label4.Text = "Success Phrase :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFailGram
        '
        Me.txtFailGram.Location = New System.Drawing.Point(134, 207)
        Me.txtFailGram.Name = "txtFailGram"
        Me.txtFailGram.Size = New System.Drawing.Size(223, 61)
        Me.txtFailGram.TabIndex = 154
        Me.txtFailGram.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(44, 211)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 14)
        Me.Label5.TabIndex = 153
        Me.Label5.Text = "Faile Grammer :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFailMsg
        '
        Me.txtFailMsg.Location = New System.Drawing.Point(502, 207)
        Me.txtFailMsg.Name = "txtFailMsg"
        Me.txtFailMsg.Size = New System.Drawing.Size(223, 61)
        Me.txtFailMsg.TabIndex = 156
        Me.txtFailMsg.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(418, 211)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 14)
        Me.Label6.TabIndex = 155
        Me.Label6.Text = "Fail Message :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFailPhrse
        '
        Me.txtFailPhrse.Location = New System.Drawing.Point(850, 207)
        Me.txtFailPhrse.Name = "txtFailPhrse"
        Me.txtFailPhrse.Size = New System.Drawing.Size(223, 61)
        Me.txtFailPhrse.TabIndex = 158
        Me.txtFailPhrse.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(778, 211)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 14)
        Me.Label7.TabIndex = 157
        Me.Label7.Text = "Fail Phrase :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtServiceDownGram
        '
        Me.txtServiceDownGram.Location = New System.Drawing.Point(134, 295)
        Me.txtServiceDownGram.Name = "txtServiceDownGram"
        Me.txtServiceDownGram.Size = New System.Drawing.Size(223, 61)
        Me.txtServiceDownGram.TabIndex = 160
        Me.txtServiceDownGram.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(2, 299)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 14)
        Me.Label8.TabIndex = 159
        Me.Label8.Text = "ServiceDown Grammer :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtServiceDownMsg
        '
        Me.txtServiceDownMsg.Location = New System.Drawing.Point(502, 295)
        Me.txtServiceDownMsg.Name = "txtServiceDownMsg"
        Me.txtServiceDownMsg.Size = New System.Drawing.Size(223, 61)
        Me.txtServiceDownMsg.TabIndex = 162
        Me.txtServiceDownMsg.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(370, 299)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(126, 14)
        Me.Label9.TabIndex = 161
        Me.Label9.Text = "ServiceDown Message :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtServiceDownPhrse
        '
        Me.txtServiceDownPhrse.Location = New System.Drawing.Point(850, 295)
        Me.txtServiceDownPhrse.Name = "txtServiceDownPhrse"
        Me.txtServiceDownPhrse.Size = New System.Drawing.Size(223, 61)
        Me.txtServiceDownPhrse.TabIndex = 164
        Me.txtServiceDownPhrse.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(728, 299)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 14)
        Me.Label10.TabIndex = 163
        Me.Label10.Text = "ServiceDown Phrase :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(829, 52)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdcancel.TabIndex = 169
        Me.cmdcancel.Text = "Cancel"
        '
        'lblcount
        '
        Me.lblcount.AutoSize = True
        Me.lblcount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcount.Location = New System.Drawing.Point(510, 20)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 13)
        Me.lblcount.TabIndex = 170
        Me.lblcount.Text = "<>"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(863, 4)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(70, 25)
        Me.cmdsave.TabIndex = 167
        Me.cmdsave.Text = "Save"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(720, 52)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(70, 25)
        Me.cmddelete.TabIndex = 168
        Me.cmddelete.Text = "Delete"
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(775, 4)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(70, 25)
        Me.cmdedit.TabIndex = 166
        Me.cmdedit.Text = "Edit"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(687, 4)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(70, 25)
        Me.cmdadd.TabIndex = 165
        Me.cmdadd.Text = "Add"
        '
        'dgsms
        '
        Me.dgsms.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dgsms.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgsms.DataMember = ""
        Me.dgsms.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgsms.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgsms.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgsms.Location = New System.Drawing.Point(5, 384)
        Me.dgsms.Name = "dgsms"
        Me.dgsms.PreferredColumnWidth = 95
        Me.dgsms.ReadOnly = True
        Me.dgsms.RowHeaderWidth = 20
        Me.dgsms.Size = New System.Drawing.Size(1070, 237)
        Me.dgsms.TabIndex = 171
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(529, 639)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(70, 25)
        Me.cmdclose.TabIndex = 172
        Me.cmdclose.Text = "Close"
        '
        'cmdLoad2Dict
        '
        Me.cmdLoad2Dict.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoad2Dict.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoad2Dict.Location = New System.Drawing.Point(561, 52)
        Me.cmdLoad2Dict.Name = "cmdLoad2Dict"
        Me.cmdLoad2Dict.Size = New System.Drawing.Size(128, 25)
        Me.cmdLoad2Dict.TabIndex = 173
        Me.cmdLoad2Dict.Text = "Load To Dictionary"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(77, 97)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(583, 15)
        Me.Label11.TabIndex = 245
        Me.Label11.Text = "(Use <mobileno>,<amt>,<bal>,<txid>,<txidname>,<txidalpha><anytext>,<anytextalpha>" & _
            ",<mobilenoalpha>)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMessageParser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(1087, 676)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmdLoad2Dict)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.dgsms)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.lblcount)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdedit)
        Me.Controls.Add(Me.cmdadd)
        Me.Controls.Add(Me.txtServiceDownPhrse)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtServiceDownMsg)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtServiceDownGram)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtFailPhrse)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtFailMsg)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtFailGram)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSuccessPhrse)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSuccessMsg)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSuccessGram)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbsimapp)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Name = "frmMessageParser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Message Parser"
        CType(Me.dgsms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbsimapp As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSuccessGram As System.Windows.Forms.RichTextBox
    Friend WithEvents txtSuccessMsg As System.Windows.Forms.RichTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSuccessPhrse As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFailGram As System.Windows.Forms.RichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFailMsg As System.Windows.Forms.RichTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFailPhrse As System.Windows.Forms.RichTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtServiceDownGram As System.Windows.Forms.RichTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtServiceDownMsg As System.Windows.Forms.RichTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtServiceDownPhrse As System.Windows.Forms.RichTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents lblcount As System.Windows.Forms.Label
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents cmdedit As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents dgsms As System.Windows.Forms.DataGrid
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdLoad2Dict As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
