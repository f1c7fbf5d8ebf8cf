<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportDatabase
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
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.lblWrong = New System.Windows.Forms.Label()
        Me.txtPword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.ChkAll = New System.Windows.Forms.CheckBox()
        Me.txt_log = New System.Windows.Forms.TextBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.chkTableList = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdsbrowse1 = New System.Windows.Forms.Button()
        Me.txtsfile1 = New System.Windows.Forms.TextBox()
        Me.chkTableList1 = New System.Windows.Forms.CheckedListBox()
        Me.ChkAll1 = New System.Windows.Forms.CheckBox()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnEnter)
        Me.Panel2.Controls.Add(Me.lblWrong)
        Me.Panel2.Controls.Add(Me.txtPword)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(289, 101)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(269, 102)
        Me.Panel2.TabIndex = 312
        '
        'btnEnter
        '
        Me.btnEnter.Location = New System.Drawing.Point(101, 74)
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
        Me.lblWrong.Size = New System.Drawing.Size(0, 13)
        Me.lblWrong.TabIndex = 312
        '
        'txtPword
        '
        Me.txtPword.Location = New System.Drawing.Point(97, 27)
        Me.txtPword.Name = "txtPword"
        Me.txtPword.Size = New System.Drawing.Size(150, 20)
        Me.txtPword.TabIndex = 311
        Me.txtPword.UseSystemPasswordChar = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 310
        Me.Label2.Text = "Enter Password :"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(778, 74)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 320
        Me.btnClear.Text = "Clear Log"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'ChkAll
        '
        Me.ChkAll.AutoSize = True
        Me.ChkAll.Location = New System.Drawing.Point(186, 74)
        Me.ChkAll.Name = "ChkAll"
        Me.ChkAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkAll.TabIndex = 319
        Me.ChkAll.Text = "Select All"
        Me.ChkAll.UseVisualStyleBackColor = True
        '
        'txt_log
        '
        Me.txt_log.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_log.Location = New System.Drawing.Point(419, 101)
        Me.txt_log.Multiline = True
        Me.txt_log.Name = "txt_log"
        Me.txt_log.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_log.Size = New System.Drawing.Size(481, 132)
        Me.txt_log.TabIndex = 318
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(384, 270)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(131, 23)
        Me.btnImport.TabIndex = 317
        Me.btnImport.Text = "Import To MySql"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'chkTableList
        '
        Me.chkTableList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTableList.FormattingEnabled = True
        Me.chkTableList.Location = New System.Drawing.Point(186, 101)
        Me.chkTableList.Name = "chkTableList"
        Me.chkTableList.Size = New System.Drawing.Size(227, 132)
        Me.chkTableList.TabIndex = 316
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(59, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 315
        Me.Label1.Text = "Database Path :"
        '
        'cmdsbrowse1
        '
        Me.cmdsbrowse1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsbrowse1.Location = New System.Drawing.Point(719, 22)
        Me.cmdsbrowse1.Name = "cmdsbrowse1"
        Me.cmdsbrowse1.Size = New System.Drawing.Size(45, 32)
        Me.cmdsbrowse1.TabIndex = 314
        Me.cmdsbrowse1.Text = "..."
        Me.cmdsbrowse1.UseVisualStyleBackColor = True
        '
        'txtsfile1
        '
        Me.txtsfile1.Location = New System.Drawing.Point(146, 33)
        Me.txtsfile1.Name = "txtsfile1"
        Me.txtsfile1.Size = New System.Drawing.Size(553, 20)
        Me.txtsfile1.TabIndex = 313
        '
        'chkTableList1
        '
        Me.chkTableList1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTableList1.FormattingEnabled = True
        Me.chkTableList1.Location = New System.Drawing.Point(12, 101)
        Me.chkTableList1.Name = "chkTableList1"
        Me.chkTableList1.Size = New System.Drawing.Size(168, 132)
        Me.chkTableList1.TabIndex = 321
        '
        'ChkAll1
        '
        Me.ChkAll1.AutoSize = True
        Me.ChkAll1.Location = New System.Drawing.Point(12, 74)
        Me.ChkAll1.Name = "ChkAll1"
        Me.ChkAll1.Size = New System.Drawing.Size(70, 17)
        Me.ChkAll1.TabIndex = 322
        Me.ChkAll1.Text = "Select All"
        Me.ChkAll1.UseVisualStyleBackColor = True
        '
        'frmImportDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(912, 339)
        Me.Controls.Add(Me.ChkAll1)
        Me.Controls.Add(Me.chkTableList1)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.ChkAll)
        Me.Controls.Add(Me.txt_log)
        Me.Controls.Add(Me.chkTableList)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdsbrowse1)
        Me.Controls.Add(Me.txtsfile1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "frmImportDatabase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Data"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents lblWrong As System.Windows.Forms.Label
    Friend WithEvents txtPword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents ChkAll As System.Windows.Forms.CheckBox
    Friend WithEvents txt_log As System.Windows.Forms.TextBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents chkTableList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdsbrowse1 As System.Windows.Forms.Button
    Friend WithEvents txtsfile1 As System.Windows.Forms.TextBox
    Friend WithEvents chkTableList1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChkAll1 As System.Windows.Forms.CheckBox
End Class
