<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddAdminBal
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
        Me.txtbal = New System.Windows.Forms.TextBox
        Me.btnAddBal = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Balance :"
        '
        'txtbal
        '
        Me.txtbal.Location = New System.Drawing.Point(83, 19)
        Me.txtbal.Name = "txtbal"
        Me.txtbal.Size = New System.Drawing.Size(119, 22)
        Me.txtbal.TabIndex = 1
        '
        'btnAddBal
        '
        Me.btnAddBal.Location = New System.Drawing.Point(83, 73)
        Me.btnAddBal.Name = "btnAddBal"
        Me.btnAddBal.Size = New System.Drawing.Size(104, 23)
        Me.btnAddBal.TabIndex = 2
        Me.btnAddBal.Text = "Add Balance"
        Me.btnAddBal.UseVisualStyleBackColor = True
        '
        'frmAddAdminBal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(249, 147)
        Me.Controls.Add(Me.btnAddBal)
        Me.Controls.Add(Me.txtbal)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmAddAdminBal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Admin Balance"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtbal As System.Windows.Forms.TextBox
    Friend WithEvents btnAddBal As System.Windows.Forms.Button
End Class
