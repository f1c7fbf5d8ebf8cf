<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIncomeTabEntry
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
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtsell = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtpurchase = New System.Windows.Forms.TextBox
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.lblcount = New System.Windows.Forms.Label
        Me.cmdsave = New System.Windows.Forms.Button
        Me.cmddelete = New System.Windows.Forms.Button
        Me.cmdedit = New System.Windows.Forms.Button
        Me.cmdadd = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.dgIncomeTab = New System.Windows.Forms.DataGrid
        Me.cmbapptype = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbsimapp = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.dgIncomeTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(35, 107)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 14)
        Me.Label9.TabIndex = 191
        Me.Label9.Text = "Sell Margin(%)  :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtsell
        '
        Me.txtsell.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsell.Location = New System.Drawing.Point(124, 104)
        Me.txtsell.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtsell.Name = "txtsell"
        Me.txtsell.Size = New System.Drawing.Size(138, 21)
        Me.txtsell.TabIndex = 179
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 76)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 14)
        Me.Label8.TabIndex = 190
        Me.Label8.Text = "Purchase Margin(%) :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtpurchase
        '
        Me.txtpurchase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpurchase.Location = New System.Drawing.Point(124, 73)
        Me.txtpurchase.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtpurchase.Name = "txtpurchase"
        Me.txtpurchase.Size = New System.Drawing.Size(138, 21)
        Me.txtpurchase.TabIndex = 178
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(317, 137)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdcancel.TabIndex = 184
        Me.cmdcancel.Text = "Cancel"
        '
        'lblcount
        '
        Me.lblcount.AutoSize = True
        Me.lblcount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcount.Location = New System.Drawing.Point(314, 104)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 13)
        Me.lblcount.TabIndex = 189
        Me.lblcount.Text = "<>"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(164, 137)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(70, 25)
        Me.cmdsave.TabIndex = 182
        Me.cmdsave.Text = "Save"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(240, 137)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(70, 25)
        Me.cmddelete.TabIndex = 183
        Me.cmddelete.Text = "Delete"
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(88, 137)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(70, 25)
        Me.cmdedit.TabIndex = 181
        Me.cmdedit.Text = "Edit"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(12, 137)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(70, 25)
        Me.cmdadd.TabIndex = 180
        Me.cmdadd.Text = "Add"
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(177, 394)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(70, 25)
        Me.cmdclose.TabIndex = 186
        Me.cmdclose.Text = "Close"
        '
        'dgIncomeTab
        '
        Me.dgIncomeTab.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dgIncomeTab.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgIncomeTab.DataMember = ""
        Me.dgIncomeTab.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgIncomeTab.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgIncomeTab.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgIncomeTab.Location = New System.Drawing.Point(12, 168)
        Me.dgIncomeTab.Name = "dgIncomeTab"
        Me.dgIncomeTab.PreferredColumnWidth = 95
        Me.dgIncomeTab.ReadOnly = True
        Me.dgIncomeTab.RowHeaderWidth = 20
        Me.dgIncomeTab.Size = New System.Drawing.Size(402, 220)
        Me.dgIncomeTab.TabIndex = 185
        '
        'cmbapptype
        '
        Me.cmbapptype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbapptype.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbapptype.FormattingEnabled = True
        Me.cmbapptype.Items.AddRange(New Object() {"BP", "DTH", "PP", "RR", "STV", "BAL", "LL"})
        Me.cmbapptype.Location = New System.Drawing.Point(124, 38)
        Me.cmbapptype.Name = "cmbapptype"
        Me.cmbapptype.Size = New System.Drawing.Size(138, 21)
        Me.cmbapptype.TabIndex = 177
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(30, 41)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 14)
        Me.Label4.TabIndex = 188
        Me.Label4.Text = "Application Type :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbsimapp
        '
        Me.cmbsimapp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbsimapp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbsimapp.FormattingEnabled = True
        Me.cmbsimapp.Location = New System.Drawing.Point(124, 7)
        Me.cmbsimapp.Name = "cmbsimapp"
        Me.cmbsimapp.Size = New System.Drawing.Size(138, 21)
        Me.cmbsimapp.TabIndex = 176
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(71, 9)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 14)
        Me.Label3.TabIndex = 187
        Me.Label3.Text = "Service :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmIncomeTabEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(418, 427)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtsell)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtpurchase)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.lblcount)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdedit)
        Me.Controls.Add(Me.cmdadd)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.dgIncomeTab)
        Me.Controls.Add(Me.cmbapptype)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbsimapp)
        Me.Controls.Add(Me.Label3)
        Me.Name = "frmIncomeTabEntry"
        Me.Text = "Income Tab Entry"
        CType(Me.dgIncomeTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents txtsell As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents txtpurchase As System.Windows.Forms.TextBox
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents lblcount As System.Windows.Forms.Label
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents cmdedit As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents dgIncomeTab As System.Windows.Forms.DataGrid
    Friend WithEvents cmbapptype As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbsimapp As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
