<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditDetail
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.dgvDetail = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblUser.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUser.Name = "lblUser"
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.Name = "dgvDetail"
        Me.ClientSize = New System.Drawing.Size(900, 450)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.lblUser)
        Me.Name = "frmCreditDetail"
        Me.Text = "Credit Detail"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
End Class
