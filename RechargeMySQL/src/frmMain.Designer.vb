<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabChannels = New System.Windows.Forms.TabPage()
        Me.dgvChannels = New System.Windows.Forms.DataGridView()
        Me.txtChannelLog = New System.Windows.Forms.TextBox()
        Me.PanelChannel = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnRechargeInfo = New System.Windows.Forms.Button()
        Me.btnPending = New System.Windows.Forms.Button()
        Me.btnTimeout = New System.Windows.Forms.Button()
        Me.lblStatusFbIn = New System.Windows.Forms.Label()
        Me.cmbWalkInService = New System.Windows.Forms.ComboBox()
        Me.cmbWalkInUser = New System.Windows.Forms.ComboBox()
        Me.cmbPaymentUser = New System.Windows.Forms.ComboBox()
        Me.Srch = New System.Windows.Forms.TabPage()
        Me.PanelSrch = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtSrchMob = New System.Windows.Forms.TextBox()
        Me.txtSrchAmnt = New System.Windows.Forms.TextBox()
        Me.dgvSrch = New System.Windows.Forms.DataGridView()
        Me.TabLog = New System.Windows.Forms.TabPage()
        Me.TabLogin = New System.Windows.Forms.TabPage()
        Me.PanelLogin = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblGtalk = New System.Windows.Forms.Label()
        Me.txtGtalkId = New System.Windows.Forms.TextBox()
        Me.txtGtalkPwd = New System.Windows.Forms.TextBox()
        Me.txtGtalkServer = New System.Windows.Forms.TextBox()
        Me.btnGtalkConnect = New System.Windows.Forms.Button()
        Me.btnGtalkDisconnect = New System.Windows.Forms.Button()
        Me.lblStatusGtalk = New System.Windows.Forms.Label()
        Me.lblYahoo = New System.Windows.Forms.Label()
        Me.txtYahooId = New System.Windows.Forms.TextBox()
        Me.txtYahooPwd = New System.Windows.Forms.TextBox()
        Me.btnYahooConnect = New System.Windows.Forms.Button()
        Me.btnYahooDisconnect = New System.Windows.Forms.Button()
        Me.lblStatusYahooIn = New System.Windows.Forms.Label()
        Me.lblFb = New System.Windows.Forms.Label()
        Me.txtFbId = New System.Windows.Forms.TextBox()
        Me.txtFbPwd = New System.Windows.Forms.TextBox()
        Me.btnFbConnect = New System.Windows.Forms.Button()
        Me.btnFbDisconnect = New System.Windows.Forms.Button()
        Me.txtLogView = New System.Windows.Forms.TextBox()
        Me.CsvTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ServerUploadTimer = New System.Windows.Forms.Timer(Me.components)
        Me.LogTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabChannels)
        Me.TabControl1.Controls.Add(Me.Srch)
        Me.TabControl1.Controls.Add(Me.TabLog)
        Me.TabControl1.Controls.Add(Me.TabLogin)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'TabChannels
        '
        Me.TabChannels.Controls.Add(Me.dgvChannels)
        Me.TabChannels.Controls.Add(Me.txtChannelLog)
        Me.TabChannels.Controls.Add(Me.PanelChannel)
        Me.TabChannels.Name = "TabChannels"
        Me.TabChannels.Text = "Channels"
        Me.dgvChannels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChannels.ReadOnly = True
        Me.dgvChannels.AllowUserToAddRows = False
        Me.dgvChannels.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvChannels.MultiSelect = False
        Me.dgvChannels.Name = "dgvChannels"
        Me.txtChannelLog.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtChannelLog.Width = 320
        Me.txtChannelLog.Multiline = True
        Me.txtChannelLog.ReadOnly = True
        Me.txtChannelLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtChannelLog.Name = "txtChannelLog"
        Me.PanelChannel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelChannel.Height = 34
        Me.PanelChannel.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnStart, Me.btnStop, Me.btnRechargeInfo, Me.btnPending, Me.btnTimeout, Me.cmbWalkInService, Me.cmbWalkInUser, Me.cmbPaymentUser})
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Text = "Start"
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Text = "Stop"
        Me.btnRechargeInfo.Name = "btnRechargeInfo"
        Me.btnRechargeInfo.Text = "Recharge Information"
        Me.btnRechargeInfo.Width = 140
        Me.btnPending.Name = "btnPending"
        Me.btnPending.Text = "Pending"
        Me.btnTimeout.Name = "btnTimeout"
        Me.btnTimeout.Text = "Timeout"
        Me.lblStatusFbIn.Name = "lblStatusFbIn"
        Me.lblStatusFbIn.AutoSize = True
        '
        'Srch
        '
        Me.Srch.Controls.Add(Me.dgvSrch)
        Me.Srch.Controls.Add(Me.PanelSrch)
        Me.Srch.Name = "Srch"
        Me.Srch.Text = "Search Inbox"
        Me.PanelSrch.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSrch.Height = 30
        Me.PanelSrch.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtSrchMob, Me.txtSrchAmnt})
        Me.txtSrchMob.Name = "txtSrchMob"
        Me.txtSrchMob.Width = 150
        Me.txtSrchAmnt.Name = "txtSrchAmnt"
        Me.dgvSrch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSrch.ReadOnly = True
        Me.dgvSrch.AllowUserToAddRows = False
        Me.dgvSrch.Name = "dgvSrch"
        '
        'TabLog
        '
        Me.TabLog.Controls.Add(Me.txtLogView)
        Me.TabLog.Name = "TabLog"
        Me.TabLog.Text = "Log"
        Me.txtLogView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLogView.Multiline = True
        Me.txtLogView.ReadOnly = True
        Me.txtLogView.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLogView.Name = "txtLogView"
        Me.LogTimer.Interval = 2000
        '
        'TabLogin
        '
        Me.TabLogin.Controls.Add(Me.PanelLogin)
        Me.TabLogin.Name = "TabLogin"
        Me.TabLogin.Text = "Messengers"
        Me.PanelLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLogin.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblGtalk, Me.txtGtalkId, Me.txtGtalkPwd, Me.txtGtalkServer, Me.btnGtalkConnect, Me.btnGtalkDisconnect, Me.lblStatusGtalk, Me.lblYahoo, Me.txtYahooId, Me.txtYahooPwd, Me.btnYahooConnect, Me.btnYahooDisconnect, Me.lblStatusYahooIn, Me.lblFb, Me.txtFbId, Me.txtFbPwd, Me.btnFbConnect, Me.btnFbDisconnect, Me.lblStatusFbIn})
        Me.lblGtalk.Text = "Gtalk (account, password, server):"
        Me.lblGtalk.AutoSize = True
        Me.txtGtalkId.Name = "txtGtalkId"
        Me.txtGtalkId.Width = 160
        Me.txtGtalkPwd.Name = "txtGtalkPwd"
        Me.txtGtalkPwd.PasswordChar = "*"c
        Me.txtGtalkServer.Name = "txtGtalkServer"
        Me.txtGtalkServer.Text = "gmail.com"
        Me.btnGtalkConnect.Name = "btnGtalkConnect"
        Me.btnGtalkConnect.Text = "Connect"
        Me.btnGtalkDisconnect.Name = "btnGtalkDisconnect"
        Me.btnGtalkDisconnect.Text = "Disconnect"
        Me.lblStatusGtalk.Name = "lblStatusGtalk"
        Me.lblStatusGtalk.AutoSize = True
        Me.PanelLogin.SetFlowBreak(Me.lblStatusGtalk, True)
        Me.lblYahoo.Text = "Yahoo In (account, password):"
        Me.lblYahoo.AutoSize = True
        Me.txtYahooId.Name = "txtYahooId"
        Me.txtYahooPwd.Name = "txtYahooPwd"
        Me.txtYahooPwd.PasswordChar = "*"c
        Me.btnYahooConnect.Name = "btnYahooConnect"
        Me.btnYahooConnect.Text = "Connect"
        Me.btnYahooDisconnect.Name = "btnYahooDisconnect"
        Me.btnYahooDisconnect.Text = "Disconnect"
        Me.lblStatusYahooIn.Name = "lblStatusYahooIn"
        Me.lblStatusYahooIn.AutoSize = True
        Me.PanelLogin.SetFlowBreak(Me.lblStatusYahooIn, True)
        Me.lblFb.Text = "Facebook In (account, password):"
        Me.lblFb.AutoSize = True
        Me.txtFbId.Name = "txtFbId"
        Me.txtFbPwd.Name = "txtFbPwd"
        Me.txtFbPwd.PasswordChar = "*"c
        Me.btnFbConnect.Name = "btnFbConnect"
        Me.btnFbConnect.Text = "Connect"
        Me.btnFbDisconnect.Name = "btnFbDisconnect"
        Me.btnFbDisconnect.Text = "Disconnect"
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "Recharge Server"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabChannels As System.Windows.Forms.TabPage
    Friend WithEvents dgvChannels As System.Windows.Forms.DataGridView
    Friend WithEvents txtChannelLog As System.Windows.Forms.TextBox
    Friend WithEvents PanelChannel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnRechargeInfo As System.Windows.Forms.Button
    Friend WithEvents btnPending As System.Windows.Forms.Button
    Friend WithEvents btnTimeout As System.Windows.Forms.Button
    Friend WithEvents lblStatusFbIn As System.Windows.Forms.Label
    Friend WithEvents cmbWalkInService As System.Windows.Forms.ComboBox
    Friend WithEvents cmbWalkInUser As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPaymentUser As System.Windows.Forms.ComboBox
    Friend WithEvents Srch As System.Windows.Forms.TabPage
    Friend WithEvents PanelSrch As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents txtSrchMob As System.Windows.Forms.TextBox
    Friend WithEvents txtSrchAmnt As System.Windows.Forms.TextBox
    Friend WithEvents dgvSrch As System.Windows.Forms.DataGridView
    Friend WithEvents TabLog As System.Windows.Forms.TabPage
    Friend WithEvents TabLogin As System.Windows.Forms.TabPage
    Friend WithEvents PanelLogin As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblGtalk As System.Windows.Forms.Label
    Friend WithEvents txtGtalkId As System.Windows.Forms.TextBox
    Friend WithEvents txtGtalkPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtGtalkServer As System.Windows.Forms.TextBox
    Friend WithEvents btnGtalkConnect As System.Windows.Forms.Button
    Friend WithEvents btnGtalkDisconnect As System.Windows.Forms.Button
    Friend WithEvents lblStatusGtalk As System.Windows.Forms.Label
    Friend WithEvents lblYahoo As System.Windows.Forms.Label
    Friend WithEvents txtYahooId As System.Windows.Forms.TextBox
    Friend WithEvents txtYahooPwd As System.Windows.Forms.TextBox
    Friend WithEvents btnYahooConnect As System.Windows.Forms.Button
    Friend WithEvents btnYahooDisconnect As System.Windows.Forms.Button
    Friend WithEvents lblStatusYahooIn As System.Windows.Forms.Label
    Friend WithEvents lblFb As System.Windows.Forms.Label
    Friend WithEvents txtFbId As System.Windows.Forms.TextBox
    Friend WithEvents txtFbPwd As System.Windows.Forms.TextBox
    Friend WithEvents btnFbConnect As System.Windows.Forms.Button
    Friend WithEvents btnFbDisconnect As System.Windows.Forms.Button
    Friend WithEvents txtLogView As System.Windows.Forms.TextBox
    Friend WithEvents CsvTimer As System.Windows.Forms.Timer
    Friend WithEvents ServerUploadTimer As System.Windows.Forms.Timer
    Friend WithEvents LogTimer As System.Windows.Forms.Timer
End Class
