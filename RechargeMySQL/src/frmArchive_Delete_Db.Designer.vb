<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchive_Delete_Db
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.rdbCrDrDelete = New System.Windows.Forms.RadioButton
        Me.rdbCrDrArchive = New System.Windows.Forms.RadioButton
        Me.rdbCrArchive = New System.Windows.Forms.RadioButton
        Me.rdbCrDelete = New System.Windows.Forms.RadioButton
        Me.rdbDrArchive = New System.Windows.Forms.RadioButton
        Me.rdbDrDelete = New System.Windows.Forms.RadioButton
        Me.rdbInbArchive = New System.Windows.Forms.RadioButton
        Me.rdbInbDelete = New System.Windows.Forms.RadioButton
        Me.rdbRecArchive = New System.Windows.Forms.RadioButton
        Me.rdbRecDelete = New System.Windows.Forms.RadioButton
        Me.txtCrDr = New System.Windows.Forms.TextBox
        Me.txtCr = New System.Windows.Forms.TextBox
        Me.txtDr = New System.Windows.Forms.TextBox
        Me.txtInb = New System.Windows.Forms.TextBox
        Me.txtRec = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnBackup = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnPanel = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Note = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(45, 161)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Credit Detail "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(45, 217)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Debit Detail "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(45, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "CrDr Detail "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(45, 268)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Inbox Detail "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(45, 319)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(168, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Recharge N Notify Detail "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(45, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 17)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Data "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(262, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 17)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Action"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(426, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 17)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Keep Data Of Last"
        '
        'rdbCrDrDelete
        '
        Me.rdbCrDrDelete.AutoSize = True
        Me.rdbCrDrDelete.Location = New System.Drawing.Point(88, 20)
        Me.rdbCrDrDelete.Name = "rdbCrDrDelete"
        Me.rdbCrDrDelete.Size = New System.Drawing.Size(56, 17)
        Me.rdbCrDrDelete.TabIndex = 9
        Me.rdbCrDrDelete.TabStop = True
        Me.rdbCrDrDelete.Text = "Delete"
        Me.rdbCrDrDelete.UseVisualStyleBackColor = True
        '
        'rdbCrDrArchive
        '
        Me.rdbCrDrArchive.AutoSize = True
        Me.rdbCrDrArchive.Location = New System.Drawing.Point(11, 20)
        Me.rdbCrDrArchive.Name = "rdbCrDrArchive"
        Me.rdbCrDrArchive.Size = New System.Drawing.Size(61, 17)
        Me.rdbCrDrArchive.TabIndex = 10
        Me.rdbCrDrArchive.TabStop = True
        Me.rdbCrDrArchive.Text = "Archive"
        Me.rdbCrDrArchive.UseVisualStyleBackColor = True
        '
        'rdbCrArchive
        '
        Me.rdbCrArchive.AutoSize = True
        Me.rdbCrArchive.Location = New System.Drawing.Point(11, 19)
        Me.rdbCrArchive.Name = "rdbCrArchive"
        Me.rdbCrArchive.Size = New System.Drawing.Size(61, 17)
        Me.rdbCrArchive.TabIndex = 12
        Me.rdbCrArchive.TabStop = True
        Me.rdbCrArchive.Text = "Archive"
        Me.rdbCrArchive.UseVisualStyleBackColor = True
        '
        'rdbCrDelete
        '
        Me.rdbCrDelete.AutoSize = True
        Me.rdbCrDelete.Location = New System.Drawing.Point(88, 19)
        Me.rdbCrDelete.Name = "rdbCrDelete"
        Me.rdbCrDelete.Size = New System.Drawing.Size(56, 17)
        Me.rdbCrDelete.TabIndex = 11
        Me.rdbCrDelete.TabStop = True
        Me.rdbCrDelete.Text = "Delete"
        Me.rdbCrDelete.UseVisualStyleBackColor = True
        '
        'rdbDrArchive
        '
        Me.rdbDrArchive.AutoSize = True
        Me.rdbDrArchive.Location = New System.Drawing.Point(10, 22)
        Me.rdbDrArchive.Name = "rdbDrArchive"
        Me.rdbDrArchive.Size = New System.Drawing.Size(61, 17)
        Me.rdbDrArchive.TabIndex = 14
        Me.rdbDrArchive.TabStop = True
        Me.rdbDrArchive.Text = "Archive"
        Me.rdbDrArchive.UseVisualStyleBackColor = True
        '
        'rdbDrDelete
        '
        Me.rdbDrDelete.AutoSize = True
        Me.rdbDrDelete.Location = New System.Drawing.Point(88, 23)
        Me.rdbDrDelete.Name = "rdbDrDelete"
        Me.rdbDrDelete.Size = New System.Drawing.Size(56, 17)
        Me.rdbDrDelete.TabIndex = 13
        Me.rdbDrDelete.TabStop = True
        Me.rdbDrDelete.Text = "Delete"
        Me.rdbDrDelete.UseVisualStyleBackColor = True
        '
        'rdbInbArchive
        '
        Me.rdbInbArchive.AutoSize = True
        Me.rdbInbArchive.Location = New System.Drawing.Point(11, 19)
        Me.rdbInbArchive.Name = "rdbInbArchive"
        Me.rdbInbArchive.Size = New System.Drawing.Size(61, 17)
        Me.rdbInbArchive.TabIndex = 16
        Me.rdbInbArchive.TabStop = True
        Me.rdbInbArchive.Text = "Archive"
        Me.rdbInbArchive.UseVisualStyleBackColor = True
        '
        'rdbInbDelete
        '
        Me.rdbInbDelete.AutoSize = True
        Me.rdbInbDelete.Location = New System.Drawing.Point(88, 19)
        Me.rdbInbDelete.Name = "rdbInbDelete"
        Me.rdbInbDelete.Size = New System.Drawing.Size(56, 17)
        Me.rdbInbDelete.TabIndex = 15
        Me.rdbInbDelete.TabStop = True
        Me.rdbInbDelete.Text = "Delete"
        Me.rdbInbDelete.UseVisualStyleBackColor = True
        '
        'rdbRecArchive
        '
        Me.rdbRecArchive.AutoSize = True
        Me.rdbRecArchive.Location = New System.Drawing.Point(11, 19)
        Me.rdbRecArchive.Name = "rdbRecArchive"
        Me.rdbRecArchive.Size = New System.Drawing.Size(61, 17)
        Me.rdbRecArchive.TabIndex = 20
        Me.rdbRecArchive.TabStop = True
        Me.rdbRecArchive.Text = "Archive"
        Me.rdbRecArchive.UseVisualStyleBackColor = True
        '
        'rdbRecDelete
        '
        Me.rdbRecDelete.AutoSize = True
        Me.rdbRecDelete.Location = New System.Drawing.Point(88, 18)
        Me.rdbRecDelete.Name = "rdbRecDelete"
        Me.rdbRecDelete.Size = New System.Drawing.Size(56, 17)
        Me.rdbRecDelete.TabIndex = 19
        Me.rdbRecDelete.TabStop = True
        Me.rdbRecDelete.Text = "Delete"
        Me.rdbRecDelete.UseVisualStyleBackColor = True
        '
        'txtCrDr
        '
        Me.txtCrDr.Location = New System.Drawing.Point(439, 103)
        Me.txtCrDr.Name = "txtCrDr"
        Me.txtCrDr.Size = New System.Drawing.Size(100, 20)
        Me.txtCrDr.TabIndex = 21
        Me.txtCrDr.Text = "7"
        '
        'txtCr
        '
        Me.txtCr.Location = New System.Drawing.Point(439, 161)
        Me.txtCr.Name = "txtCr"
        Me.txtCr.Size = New System.Drawing.Size(100, 20)
        Me.txtCr.TabIndex = 22
        Me.txtCr.Text = "7"
        '
        'txtDr
        '
        Me.txtDr.Location = New System.Drawing.Point(439, 217)
        Me.txtDr.Name = "txtDr"
        Me.txtDr.Size = New System.Drawing.Size(100, 20)
        Me.txtDr.TabIndex = 23
        Me.txtDr.Text = "7"
        '
        'txtInb
        '
        Me.txtInb.Location = New System.Drawing.Point(439, 268)
        Me.txtInb.Name = "txtInb"
        Me.txtInb.Size = New System.Drawing.Size(100, 20)
        Me.txtInb.TabIndex = 24
        Me.txtInb.Text = "7"
        '
        'txtRec
        '
        Me.txtRec.Location = New System.Drawing.Point(439, 316)
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(100, 20)
        Me.txtRec.TabIndex = 26
        Me.txtRec.Text = "7"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(255, 449)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(70, 25)
        Me.btnSave.TabIndex = 28
        Me.btnSave.Text = "Save"
        '
        'btnEdit
        '
        Me.btnEdit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEdit.Location = New System.Drawing.Point(162, 449)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 25)
        Me.btnEdit.TabIndex = 27
        Me.btnEdit.Text = "Edit"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(345, 449)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 25)
        Me.btnClose.TabIndex = 29
        Me.btnClose.Text = "Close"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbCrDrDelete)
        Me.GroupBox1.Controls.Add(Me.rdbCrDrArchive)
        Me.GroupBox1.Location = New System.Drawing.Point(223, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(155, 47)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbCrDelete)
        Me.GroupBox2.Controls.Add(Me.rdbCrArchive)
        Me.GroupBox2.Location = New System.Drawing.Point(223, 142)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(155, 47)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdbDrDelete)
        Me.GroupBox3.Controls.Add(Me.rdbDrArchive)
        Me.GroupBox3.Location = New System.Drawing.Point(223, 195)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(155, 47)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdbInbDelete)
        Me.GroupBox4.Controls.Add(Me.rdbInbArchive)
        Me.GroupBox4.Location = New System.Drawing.Point(223, 248)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(155, 47)
        Me.GroupBox4.TabIndex = 32
        Me.GroupBox4.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rdbRecDelete)
        Me.GroupBox6.Controls.Add(Me.rdbRecArchive)
        Me.GroupBox6.Location = New System.Drawing.Point(223, 301)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(155, 47)
        Me.GroupBox6.TabIndex = 34
        Me.GroupBox6.TabStop = False
        '
        'btnBackup
        '
        Me.btnBackup.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBackup.Location = New System.Drawing.Point(243, 406)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(100, 25)
        Me.btnBackup.TabIndex = 35
        Me.btnBackup.Text = "Take Backup"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(199, 377)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(179, 23)
        Me.ProgressBar1.TabIndex = 36
        Me.ProgressBar1.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(575, 25)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Archive N Delete Data Or Delete Data From Database"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.btnPanel)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Note)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(585, 484)
        Me.Panel1.TabIndex = 67
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Maroon
        Me.Label16.Location = New System.Drawing.Point(201, 116)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(177, 54)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "1-->Stop All Channels " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2-->Stop Notification" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3-->Stop HttpPort" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnPanel
        '
        Me.btnPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPanel.Location = New System.Drawing.Point(243, 195)
        Me.btnPanel.Name = "btnPanel"
        Me.btnPanel.Size = New System.Drawing.Size(75, 23)
        Me.btnPanel.TabIndex = 2
        Me.btnPanel.Text = "Ok"
        Me.btnPanel.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Maroon
        Me.Label10.Location = New System.Drawing.Point(86, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(482, 36)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "To Take Archived Or Delete Data Smoothly follow below steps:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Note
        '
        Me.Note.AutoSize = True
        Me.Note.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Note.Location = New System.Drawing.Point(264, 38)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(61, 25)
        Me.Note.TabIndex = 0
        Me.Note.Text = "Note"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(542, 105)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Days"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(542, 164)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 69
        Me.Label12.Text = "Days"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(542, 219)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 13)
        Me.Label13.TabIndex = 70
        Me.Label13.Text = "Days"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(542, 271)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 13)
        Me.Label14.TabIndex = 71
        Me.Label14.Text = "Days"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(542, 319)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 13)
        Me.Label15.TabIndex = 72
        Me.Label15.Text = "Days"
        '
        'frmArchive_Delete_Db
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(588, 486)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.txtRec)
        Me.Controls.Add(Me.txtInb)
        Me.Controls.Add(Me.txtDr)
        Me.Controls.Add(Me.txtCr)
        Me.Controls.Add(Me.txtCrDr)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmArchive_Delete_Db"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Archive_Delete"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rdbCrDrDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCrDrArchive As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCrArchive As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCrDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDrArchive As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDrDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rdbInbArchive As System.Windows.Forms.RadioButton
    Friend WithEvents rdbInbDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRecArchive As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRecDelete As System.Windows.Forms.RadioButton
    Friend WithEvents txtCrDr As System.Windows.Forms.TextBox
    Friend WithEvents txtCr As System.Windows.Forms.TextBox
    Friend WithEvents txtDr As System.Windows.Forms.TextBox
    Friend WithEvents txtInb As System.Windows.Forms.TextBox
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Note As System.Windows.Forms.Label
    Friend WithEvents btnPanel As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
