<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputChannel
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
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtInputChannel = New System.Windows.Forms.TextBox
        Me.btnInputChannel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(76, 112)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(213, 13)
        Me.Label42.TabIndex = 9
        Me.Label42.Text = "Enter Only Numeric Value Ex : 5"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(62, 34)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(268, 13)
        Me.Label41.TabIndex = 8
        Me.Label41.Text = "Enter Starting  Channel Number Number"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(76, 83)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(69, 13)
        Me.Label40.TabIndex = 7
        Me.Label40.Text = "Channel No :"
        '
        'txtInputChannel
        '
        Me.txtInputChannel.Location = New System.Drawing.Point(151, 80)
        Me.txtInputChannel.Name = "txtInputChannel"
        Me.txtInputChannel.Size = New System.Drawing.Size(75, 20)
        Me.txtInputChannel.TabIndex = 6
        '
        'btnInputChannel
        '
        Me.btnInputChannel.Location = New System.Drawing.Point(151, 139)
        Me.btnInputChannel.Name = "btnInputChannel"
        Me.btnInputChannel.Size = New System.Drawing.Size(75, 23)
        Me.btnInputChannel.TabIndex = 5
        Me.btnInputChannel.Text = "Enter"
        Me.btnInputChannel.UseVisualStyleBackColor = True
        '
        'frmInputChannel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.ClientSize = New System.Drawing.Size(363, 197)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.txtInputChannel)
        Me.Controls.Add(Me.btnInputChannel)
        Me.Name = "frmInputChannel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Input Channel Number"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtInputChannel As System.Windows.Forms.TextBox
    Friend WithEvents btnInputChannel As System.Windows.Forms.Button
End Class
