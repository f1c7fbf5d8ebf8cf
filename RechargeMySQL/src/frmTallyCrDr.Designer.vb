<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTallyCrDr
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTransfer = New System.Windows.Forms.Label()
        Me.dgvTransfer = New System.Windows.Forms.DataGridView()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.dgvCredit = New System.Windows.Forms.DataGridView()
        Me.lblDebit = New System.Windows.Forms.Label()
        Me.dgvDebit = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.RowCount = 6
        For Each grid As System.Windows.Forms.DataGridView In {Me.dgvTransfer, Me.dgvCredit, Me.dgvDebit}
            grid.Dock = System.Windows.Forms.DockStyle.Fill
            grid.ReadOnly = True
            grid.AllowUserToAddRows = False
        Next
        For Each label As System.Windows.Forms.Label In {Me.lblTransfer, Me.lblCredit, Me.lblDebit}
            label.AutoSize = True
        Next
        Me.TableLayoutPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTransfer, Me.dgvTransfer, Me.lblCredit, Me.dgvCredit, Me.lblDebit, Me.dgvDebit})
        Me.ClientSize = New System.Drawing.Size(900, 650)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmTallyCrDr"
        Me.Text = "Tally Credit Debit"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTransfer As System.Windows.Forms.Label
    Friend WithEvents dgvTransfer As System.Windows.Forms.DataGridView
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents dgvCredit As System.Windows.Forms.DataGridView
    Friend WithEvents lblDebit As System.Windows.Forms.Label
    Friend WithEvents dgvDebit As System.Windows.Forms.DataGridView
End Class
