<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAboutUs1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.txtCName = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Text = "Client Code :"
        Me.Label2.Location = New System.Drawing.Point(20, 55)
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Text = "Client Name :"
        Me.txtCC.Location = New System.Drawing.Point(115, 20)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(200, 20)
        Me.txtCName.Location = New System.Drawing.Point(115, 52)
        Me.txtCName.Name = "txtCName"
        Me.txtCName.Size = New System.Drawing.Size(200, 20)
        Me.btnSave.Location = New System.Drawing.Point(115, 88)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnClose.Location = New System.Drawing.Point(200, 88)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        Me.ClientSize = New System.Drawing.Size(340, 130)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.txtCC, Me.txtCName, Me.btnSave, Me.btnClose})
        Me.Name = "frmAboutUs1"
        Me.Text = "About Us"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents txtCName As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
