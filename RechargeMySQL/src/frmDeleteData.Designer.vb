<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeleteData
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
        Me.txtdate = New System.Windows.Forms.TextBox
        Me.dp1 = New System.Windows.Forms.DateTimePicker
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.chkRchgre = New System.Windows.Forms.CheckBox
        Me.chkCredit = New System.Windows.Forms.CheckBox
        Me.chkDebit = New System.Windows.Forms.CheckBox
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkInbox = New System.Windows.Forms.CheckBox
        Me.chkCrDrDetail = New System.Windows.Forms.CheckBox
        Me.ChkNotify = New System.Windows.Forms.CheckBox
        Me.Panellbl = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnEnter = New System.Windows.Forms.Button
        Me.lblWrong = New System.Windows.Forms.Label
        Me.txtPword = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkAllArchived = New System.Windows.Forms.CheckBox
        Me.Panellbl.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtdate
        '
        Me.txtdate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdate.Location = New System.Drawing.Point(486, 46)
        Me.txtdate.Name = "txtdate"
        Me.txtdate.Size = New System.Drawing.Size(97, 22)
        Me.txtdate.TabIndex = 224
        '
        'dp1
        '
        Me.dp1.CalendarFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dp1.CustomFormat = "yyyy-MM-dd"
        Me.dp1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dp1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dp1.Location = New System.Drawing.Point(581, 46)
        Me.dp1.MinDate = New Date(2007, 1, 1, 0, 0, 0, 0)
        Me.dp1.Name = "dp1"
        Me.dp1.Size = New System.Drawing.Size(22, 22)
        Me.dp1.TabIndex = 222
        Me.dp1.Value = New Date(2012, 12, 14, 0, 0, 0, 0)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(410, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.TabIndex = 223
        Me.Label14.Text = "Date Wise:"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(338, 159)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(117, 23)
        Me.btnDelete.TabIndex = 225
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'chkRchgre
        '
        Me.chkRchgre.AutoSize = True
        Me.chkRchgre.Location = New System.Drawing.Point(33, 93)
        Me.chkRchgre.Name = "chkRchgre"
        Me.chkRchgre.Size = New System.Drawing.Size(119, 18)
        Me.chkRchgre.TabIndex = 226
        Me.chkRchgre.Text = "Recharge Data"
        Me.chkRchgre.UseVisualStyleBackColor = True
        '
        'chkCredit
        '
        Me.chkCredit.AutoSize = True
        Me.chkCredit.Location = New System.Drawing.Point(445, 93)
        Me.chkCredit.Name = "chkCredit"
        Me.chkCredit.Size = New System.Drawing.Size(138, 18)
        Me.chkCredit.TabIndex = 227
        Me.chkCredit.Text = "Credit Detail Data"
        Me.chkCredit.UseVisualStyleBackColor = True
        '
        'chkDebit
        '
        Me.chkDebit.AutoSize = True
        Me.chkDebit.Location = New System.Drawing.Point(633, 93)
        Me.chkDebit.Name = "chkDebit"
        Me.chkDebit.Size = New System.Drawing.Size(133, 18)
        Me.chkDebit.TabIndex = 228
        Me.chkDebit.Text = "Debit Detail Data"
        Me.chkDebit.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(239, 50)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(94, 18)
        Me.chkAll.TabIndex = 229
        Me.chkAll.Text = "All Records"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(501, 159)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(117, 23)
        Me.btnClose.TabIndex = 231
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(362, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 13)
        Me.Label1.TabIndex = 232
        Me.Label1.Text = "Or"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(399, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 18)
        Me.Label2.TabIndex = 233
        Me.Label2.Text = "Delete Records"
        '
        'chkInbox
        '
        Me.chkInbox.AutoSize = True
        Me.chkInbox.Location = New System.Drawing.Point(302, 93)
        Me.chkInbox.Name = "chkInbox"
        Me.chkInbox.Size = New System.Drawing.Size(96, 18)
        Me.chkInbox.TabIndex = 230
        Me.chkInbox.Text = "Inbox Data"
        Me.chkInbox.UseVisualStyleBackColor = True
        '
        'chkCrDrDetail
        '
        Me.chkCrDrDetail.AutoSize = True
        Me.chkCrDrDetail.Location = New System.Drawing.Point(794, 93)
        Me.chkCrDrDetail.Name = "chkCrDrDetail"
        Me.chkCrDrDetail.Size = New System.Drawing.Size(124, 18)
        Me.chkCrDrDetail.TabIndex = 234
        Me.chkCrDrDetail.Text = "CrDrDetail Data"
        Me.chkCrDrDetail.UseVisualStyleBackColor = True
        '
        'ChkNotify
        '
        Me.ChkNotify.AutoSize = True
        Me.ChkNotify.Location = New System.Drawing.Point(167, 93)
        Me.ChkNotify.Name = "ChkNotify"
        Me.ChkNotify.Size = New System.Drawing.Size(96, 18)
        Me.ChkNotify.TabIndex = 235
        Me.ChkNotify.Text = "Notify Data"
        Me.ChkNotify.UseVisualStyleBackColor = True
        '
        'Panellbl
        '
        Me.Panellbl.BackColor = System.Drawing.Color.Gray
        Me.Panellbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panellbl.Controls.Add(Me.Label18)
        Me.Panellbl.Controls.Add(Me.Label19)
        Me.Panellbl.Controls.Add(Me.Label21)
        Me.Panellbl.Location = New System.Drawing.Point(338, 36)
        Me.Panellbl.Name = "Panellbl"
        Me.Panellbl.Size = New System.Drawing.Size(286, 73)
        Me.Panellbl.TabIndex = 319
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(2, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(227, 42)
        Me.Label18.TabIndex = 316
        Me.Label18.Text = "To change password goto Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "->Other Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "->Set Admin p" & _
            "assword"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(199, 14)
        Me.Label19.TabIndex = 315
        Me.Label19.Text = "Default password is demo123."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.DarkRed
        Me.Label21.Location = New System.Drawing.Point(94, 59)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(0, 14)
        Me.Label21.TabIndex = 312
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Gray
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnEnter)
        Me.Panel3.Controls.Add(Me.lblWrong)
        Me.Panel3.Controls.Add(Me.txtPword)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Location = New System.Drawing.Point(338, 102)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(286, 109)
        Me.Panel3.TabIndex = 318
        '
        'btnEnter
        '
        Me.btnEnter.Location = New System.Drawing.Point(106, 72)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(75, 23)
        Me.btnEnter.TabIndex = 313
        Me.btnEnter.Text = "Enter"
        Me.btnEnter.UseVisualStyleBackColor = True
        '
        'lblWrong
        '
        Me.lblWrong.AutoSize = True
        Me.lblWrong.ForeColor = System.Drawing.Color.DarkRed
        Me.lblWrong.Location = New System.Drawing.Point(94, 59)
        Me.lblWrong.Name = "lblWrong"
        Me.lblWrong.Size = New System.Drawing.Size(0, 14)
        Me.lblWrong.TabIndex = 312
        '
        'txtPword
        '
        Me.txtPword.Location = New System.Drawing.Point(119, 24)
        Me.txtPword.Name = "txtPword"
        Me.txtPword.Size = New System.Drawing.Size(150, 22)
        Me.txtPword.TabIndex = 311
        Me.txtPword.UseSystemPasswordChar = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 14)
        Me.Label11.TabIndex = 310
        Me.Label11.Text = "Enter Password :"
        '
        'chkAllArchived
        '
        Me.chkAllArchived.AutoSize = True
        Me.chkAllArchived.Location = New System.Drawing.Point(76, 50)
        Me.chkAllArchived.Name = "chkAllArchived"
        Me.chkAllArchived.Size = New System.Drawing.Size(151, 18)
        Me.chkAllArchived.TabIndex = 320
        Me.chkAllArchived.Text = "All Archived Records"
        Me.chkAllArchived.UseVisualStyleBackColor = True
        '
        'frmDeleteData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(951, 212)
        Me.Controls.Add(Me.chkAllArchived)
        Me.Controls.Add(Me.Panellbl)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ChkNotify)
        Me.Controls.Add(Me.chkCrDrDetail)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.chkInbox)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.chkDebit)
        Me.Controls.Add(Me.chkCredit)
        Me.Controls.Add(Me.chkRchgre)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.txtdate)
        Me.Controls.Add(Me.dp1)
        Me.Controls.Add(Me.Label14)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmDeleteData"
        Me.Text = "DeleteData"
        Me.Panellbl.ResumeLayout(False)
        Me.Panellbl.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtdate As System.Windows.Forms.TextBox
    Friend WithEvents dp1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents chkRchgre As System.Windows.Forms.CheckBox
    Friend WithEvents chkCredit As System.Windows.Forms.CheckBox
    Friend WithEvents chkDebit As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkInbox As System.Windows.Forms.CheckBox
    Friend WithEvents chkCrDrDetail As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNotify As System.Windows.Forms.CheckBox
    Friend WithEvents Panellbl As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents lblWrong As System.Windows.Forms.Label
    Friend WithEvents txtPword As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkAllArchived As System.Windows.Forms.CheckBox
End Class
