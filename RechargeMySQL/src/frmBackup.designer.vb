Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtMySql = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cmdsbrowse1 = New System.Windows.Forms.Button()
        Me.txtsfile1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmdBackUp = New System.Windows.Forms.Button()
        Me.checkActive = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCsvMinute = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCsv = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtCsv = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnServerBackUp = New System.Windows.Forms.Button()
        Me.ckhUrlAct = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtUrlMin = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtMultiUrl = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(849, 156)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtMySql)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.btnSave)
        Me.TabPage1.Controls.Add(Me.cmdsbrowse1)
        Me.TabPage1.Controls.Add(Me.txtsfile1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(841, 129)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Database BackUp"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtMySql
        '
        Me.txtMySql.Location = New System.Drawing.Point(131, 63)
        Me.txtMySql.Name = "txtMySql"
        Me.txtMySql.Size = New System.Drawing.Size(553, 22)
        Me.txtMySql.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 14)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "MySql Command :"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(346, 100)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'cmdsbrowse1
        '
        Me.cmdsbrowse1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsbrowse1.Location = New System.Drawing.Point(690, 16)
        Me.cmdsbrowse1.Name = "cmdsbrowse1"
        Me.cmdsbrowse1.Size = New System.Drawing.Size(45, 32)
        Me.cmdsbrowse1.TabIndex = 7
        Me.cmdsbrowse1.Text = "..."
        Me.cmdsbrowse1.UseVisualStyleBackColor = True
        '
        'txtsfile1
        '
        Me.txtsfile1.Location = New System.Drawing.Point(131, 22)
        Me.txtsfile1.Name = "txtsfile1"
        Me.txtsfile1.Size = New System.Drawing.Size(553, 22)
        Me.txtsfile1.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 14)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Backup Path :"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmdBackUp)
        Me.TabPage2.Controls.Add(Me.checkActive)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.txtCsvMinute)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.btnCsv)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.txtCsv)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(841, 129)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "UserInfo BackUp"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmdBackUp
        '
        Me.cmdBackUp.Location = New System.Drawing.Point(451, 81)
        Me.cmdBackUp.Name = "cmdBackUp"
        Me.cmdBackUp.Size = New System.Drawing.Size(108, 23)
        Me.cmdBackUp.TabIndex = 26
        Me.cmdBackUp.Text = "Take BackUp"
        Me.cmdBackUp.UseVisualStyleBackColor = True
        '
        'checkActive
        '
        Me.checkActive.AutoSize = True
        Me.checkActive.Location = New System.Drawing.Point(113, 71)
        Me.checkActive.Name = "checkActive"
        Me.checkActive.Size = New System.Drawing.Size(63, 18)
        Me.checkActive.TabIndex = 25
        Me.checkActive.Text = "Active"
        Me.checkActive.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(192, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 14)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "In Minutes"
        '
        'txtCsvMinute
        '
        Me.txtCsvMinute.Location = New System.Drawing.Point(113, 43)
        Me.txtCsvMinute.Name = "txtCsvMinute"
        Me.txtCsvMinute.Size = New System.Drawing.Size(75, 22)
        Me.txtCsvMinute.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 14)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "BackUp Time :"
        '
        'btnCsv
        '
        Me.btnCsv.Location = New System.Drawing.Point(351, 81)
        Me.btnCsv.Name = "btnCsv"
        Me.btnCsv.Size = New System.Drawing.Size(75, 23)
        Me.btnCsv.TabIndex = 21
        Me.btnCsv.Text = "Save"
        Me.btnCsv.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(672, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(45, 32)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtCsv
        '
        Me.txtCsv.Location = New System.Drawing.Point(113, 14)
        Me.txtCsv.Name = "txtCsv"
        Me.txtCsv.Size = New System.Drawing.Size(553, 22)
        Me.txtCsv.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 14)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Backup Path :"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnServerBackUp)
        Me.TabPage3.Controls.Add(Me.ckhUrlAct)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.txtUrlMin)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.txtMultiUrl)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(841, 129)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Server Upload"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnServerBackUp
        '
        Me.btnServerBackUp.Location = New System.Drawing.Point(448, 84)
        Me.btnServerBackUp.Name = "btnServerBackUp"
        Me.btnServerBackUp.Size = New System.Drawing.Size(108, 23)
        Me.btnServerBackUp.TabIndex = 34
        Me.btnServerBackUp.Text = "Take BackUp"
        Me.btnServerBackUp.UseVisualStyleBackColor = True
        '
        'ckhUrlAct
        '
        Me.ckhUrlAct.AutoSize = True
        Me.ckhUrlAct.Location = New System.Drawing.Point(110, 74)
        Me.ckhUrlAct.Name = "ckhUrlAct"
        Me.ckhUrlAct.Size = New System.Drawing.Size(63, 18)
        Me.ckhUrlAct.TabIndex = 33
        Me.ckhUrlAct.Text = "Active"
        Me.ckhUrlAct.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(189, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 14)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "In Minutes"
        '
        'txtUrlMin
        '
        Me.txtUrlMin.Location = New System.Drawing.Point(110, 46)
        Me.txtUrlMin.Name = "txtUrlMin"
        Me.txtUrlMin.Size = New System.Drawing.Size(75, 22)
        Me.txtUrlMin.TabIndex = 31
        Me.txtUrlMin.Text = "10"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 14)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "BackUp Time :"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(348, 84)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 29
        Me.Button3.Text = "Save"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtMultiUrl
        '
        Me.txtMultiUrl.Location = New System.Drawing.Point(110, 17)
        Me.txtMultiUrl.Name = "txtMultiUrl"
        Me.txtMultiUrl.Size = New System.Drawing.Size(553, 22)
        Me.txtMultiUrl.TabIndex = 28
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 14)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Backup Url :"
        '
        'frmBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(873, 180)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmBackup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup Database"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cmdsbrowse1 As System.Windows.Forms.Button
    Friend WithEvents txtsfile1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents checkActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCsvMinute As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCsv As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtCsv As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMySql As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdBackUp As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnServerBackUp As System.Windows.Forms.Button
    Friend WithEvents ckhUrlAct As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtUrlMin As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtMultiUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
