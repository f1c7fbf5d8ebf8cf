<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFail_Key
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
        Me.dgbank = New System.Windows.Forms.DataGrid
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.txtFail = New System.Windows.Forms.TextBox
        Me.cmdsave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmddelete = New System.Windows.Forms.Button
        Me.cmdadd = New System.Windows.Forms.Button
        CType(Me.dgbank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgbank
        '
        Me.dgbank.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dgbank.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgbank.DataMember = ""
        Me.dgbank.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgbank.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgbank.Location = New System.Drawing.Point(7, 130)
        Me.dgbank.Name = "dgbank"
        Me.dgbank.PreferredColumnWidth = 98
        Me.dgbank.ReadOnly = True
        Me.dgbank.RowHeaderWidth = 20
        Me.dgbank.Size = New System.Drawing.Size(177, 212)
        Me.dgbank.TabIndex = 46
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(111, 87)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(61, 23)
        Me.cmdcancel.TabIndex = 43
        Me.cmdcancel.Text = "Cancel"
        '
        'txtFail
        '
        Me.txtFail.Location = New System.Drawing.Point(38, 26)
        Me.txtFail.Name = "txtFail"
        Me.txtFail.Size = New System.Drawing.Size(146, 20)
        Me.txtFail.TabIndex = 45
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(111, 58)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(61, 23)
        Me.cmdsave.TabIndex = 41
        Me.cmdsave.Text = "Save"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Key:"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(7, 87)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(61, 23)
        Me.cmddelete.TabIndex = 42
        Me.cmddelete.Text = "Delete"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(7, 58)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(61, 23)
        Me.cmdadd.TabIndex = 40
        Me.cmdadd.Text = "Add"
        '
        'frmFail_Key
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(190, 369)
        Me.Controls.Add(Me.dgbank)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.txtFail)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdadd)
        Me.Name = "frmFail_Key"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fail_Key"
        CType(Me.dgbank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgbank As System.Windows.Forms.DataGrid
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents txtFail As System.Windows.Forms.TextBox
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button

End Class
