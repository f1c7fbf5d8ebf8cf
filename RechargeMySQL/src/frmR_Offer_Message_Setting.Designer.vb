<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmR_Offer_Message_Setting
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelEntry = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmbService = New System.Windows.Forms.ComboBox()
        Me.txtPhrase = New System.Windows.Forms.TextBox()
        Me.txtGrammar = New System.Windows.Forms.TextBox()
        Me.txtSenderId = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.dgvSetting = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.PanelEntry.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEntry.Height = 60
        Me.PanelEntry.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmbService, Me.txtPhrase, Me.txtGrammar, Me.txtSenderId, Me.btnSave, Me.btnDelete})
        Me.cmbService.Name = "cmbService"
        Me.txtPhrase.Name = "txtPhrase"
        Me.txtPhrase.Width = 200
        Me.txtGrammar.Name = "txtGrammar"
        Me.txtGrammar.Width = 250
        Me.txtSenderId.Name = "txtSenderId"
        Me.txtSenderId.Width = 150
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        Me.dgvSetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSetting.ReadOnly = True
        Me.dgvSetting.AllowUserToAddRows = False
        Me.dgvSetting.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSetting.Name = "dgvSetting"
        Me.ClientSize = New System.Drawing.Size(900, 400)
        Me.Controls.Add(Me.dgvSetting)
        Me.Controls.Add(Me.PanelEntry)
        Me.Name = "frmR_Offer_Message_Setting"
        Me.Text = "R Offer Message Setting (service, phrases ||, grammars |, sender ids ,)"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents PanelEntry As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmbService As System.Windows.Forms.ComboBox
    Friend WithEvents txtPhrase As System.Windows.Forms.TextBox
    Friend WithEvents txtGrammar As System.Windows.Forms.TextBox
    Friend WithEvents txtSenderId As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents dgvSetting As System.Windows.Forms.DataGridView
End Class
