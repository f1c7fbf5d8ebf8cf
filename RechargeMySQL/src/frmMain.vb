Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net
Imports System.Threading

''' <summary>
''' Loads global settings and lookup data at start-up, starts the notification workers, builds the
''' menus and lists the channels. Its buttons start or stop channel threads and open per-channel
''' screens, and a timer copies the shared log strings into the text boxes.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' An upper bound of 0 gives one element, so Length is 1 and the start and stop loops each run
    ''' once, with t = 0.
    ''' </summary>
    Dim notifyThread(0) As Thread

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Created first because every setup call below goes through ObjFunction.
        ObjFunction = New frmFunction
        ' The registry is seeded only when MasterPword is absent, so a password set on an earlier
        ' run is kept on later starts.
        If Application.CommonAppDataRegistry.GetValue("MasterPword") Is Nothing Then
            ' The screens tell the administrator that the password starts as demo123 until it is changed.
            Application.CommonAppDataRegistry.SetValue("MasterPword", "demo123")
            Application.CommonAppDataRegistry.SetValue("PasswordChange", "False")
        End If
        getSecurityKey = CStr(Application.CommonAppDataRegistry.GetValue("SecurityKey"))
        ' The logs are set to "" because later code prepends with String.Insert, which would throw
        ' a NullReferenceException on Nothing.
        ErrorLogTab = "" : NotifyLog = "" : HttpLog = "" : GtalkLog = "" : YahooLog = "" : FbLog = "" : WebSocUserLog = ""
        ' The loop is inclusive, so txtlog and txtRechLog need SetDefineLimit + 1 slots. Any
        ' channel number used to index them, as in LogTimer_Tick and CheckDetail, must stay within
        ' 0 to SetDefineLimit.
        For i As Integer = 0 To SetDefineLimit
            txtlog(i) = ""
            txtRechLog(i) = ""
        Next
        ' This must run before the first Setting call, because Setting only reads the dictionary
        ' that ChckGlobalSettings fills.
        ObjFunction.ChckGlobalSettings()
        ' Val returns 0 for a missing or non-numeric value, so an absent key gives 0 rather than
        ' an error.
        LimitCount = Val(Setting("LimitCount"))
        PingInterval = Val(Setting("PingInterval"))
        InternetUrl4rmSettting = Setting("InternetUrl4rmSettting")
        AndroidUrl = Setting("AndroidUrl")
        ' Each flag is True only when the stored text equals "True" under the default binary
        ' string comparison; an absent key ("") or "true" gives False.
        AndroidUrlActive = Setting("AndroidUrlActive") = "True"
        JsonUrl = Setting("JsonUrl")
        JsonUrlActive = Setting("JsonUrlActive") = "True"
        SmsSucccResp = Setting("SmsSucccResp") = "True"
        SmsFaillResp = Setting("SmsFaillResp") = "True"
        ApiSucccResp = Setting("ApiSucccResp") = "True"
        ApiFaillResp = Setting("ApiFaillResp") = "True"
        GprsAppSucccResp = Setting("GprsAppSucccResp") = "True"
        GprsAppFaillResp = Setting("GprsAppFaillResp") = "True"
        GprsWebSucccResp = Setting("GprsWebSucccResp") = "True"
        GprsWebFaillResp = Setting("GprsWebFaillResp") = "True"
        JsonSucccResp = Setting("JsonSucccResp") = "True"
        JsonFaillResp = Setting("JsonFaillResp") = "True"
        MessengerSucccResp = Setting("MessengerSucccResp") = "True"
        MessengerFaillResp = Setting("MessengerFaillResp") = "True"
        CheckIP = Setting("CheckIP") = "True"
        ' getLimit is the last channel number. For example, InputChannel 1 and Limit 8 give 1 + 8
        ' - 1 = 8, so LoadChannels lists Channel1 to Channel8.
        getLimit = InputChannel + Limit - 1

        ' These loads all run before the notification threads are started in the loop below.
        ObjFunction.GetOffer()
        ObjFunction.GetOfferShortCode()
        ObjFunction.CouponSetting()
        ObjFunction.ChckSmsTemplate()
        ObjFunction.CheckPersonalNotificationDetail()
        ObjFunction.CheckUserNotification()
        ObjFunction.ModifyUserDetail()
        ObjFunction.SurPlusLoad()
        ObjFunction.SurPlusLoad_DMT()
        ObjFunction.Flip_Recharge_Rule()
        ObjFunction.Flip_Recharge_Rule_Cross_Check()
        ObjFunction.LoadAllDictionaries()
        ' The parser form is built only to call LoadDictionary, and Using disposes it straight
        ' after.
        Using parser As New frmMessageParser
            parser.LoadDictionary()
        End Using

        If Setting("UserInfoTimerActive") = "True" Then
            ' Minutes become milliseconds: a UserInfoTime of "15" gives 15 * 60000 = 900000. When
            ' the flag is on, the time must be positive, because Timer.Interval rejects 0, which
            ' is what Val gives for an empty value.
            CsvTimer.Interval = Val(Setting("UserInfoTime")) * 60000
            CsvTimer.Enabled = True
        End If
        If Setting("ServerUploadActive") = "True" Then
            ServerUploadTimer.Interval = Val(Setting("ServerUploadInterval")) * 60000
            ServerUploadTimer.Enabled = True
        End If

        ' Each Notification gets the worker count and its own index. Its flag is set True before
        ' Start, so the worker sees itself running from its first pass.
        For t As Integer = 0 To notifyThread.Length - 1
            notifyThr(t) = New Notification(notifyThread.Length, t)
            notifyThread_flag(t) = True
            notifyThread(t) = New Thread(AddressOf notifyThr(t).notifyThreadTask)
            ' A background thread does not keep the process alive if the form closes without
            ' StopNotification finishing.
            notifyThread(t).IsBackground = True
            notifyThread(t).Start()
        Next

        BuildMenu()
        LoadChannels()
        GetWalkInService()
        GetWalkInUser()
        GetPaymentnTfrRetUser()
        ' The timer is enabled last, so its first tick comes after the channel grid has been
        ' filled.
        LogTimer.Enabled = True
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The workers are stopped before the Gtalk client closes, because they send through
        ' SendViaGtalk.
        StopNotification()
        objXmppGtalk.Close()
        Application.Exit()
    End Sub

    ''' <summary>Clears the workers' flags and waits for each to finish its pass.</summary>
    Sub StopNotification()
        For t As Integer = 0 To notifyThread.Length - 1
            ' All flags are cleared before any Join, so the workers wind down together rather than
            ' one after another.
            notifyThread_flag(t) = False
        Next
        For t As Integer = 0 To notifyThread.Length - 1
            ' Each Join waits at most 5 seconds. A worker still busy after that is left running,
            ' and as a background thread it ends with the process.
            If notifyThread(t) IsNot Nothing Then notifyThread(t).Join(5000)
        Next
    End Sub

    ''' <summary>The GlobalSettings value of a key as ChckGlobalSettings loaded it, "" when absent.</summary>
    Private Function Setting(ByVal key As String) As String
        ' ContainsKey guards against KeyNotFoundException, so callers can treat "" as "not set".
        If GlobalSettingDict.ContainsKey(key) Then Return GlobalSettingDict(key).Vall.ToString
        Return ""
    End Function

#Region "Menu"
    Private Sub AddItem(ByVal parent As ToolStripMenuItem, ByVal text As String, ByVal open As Action)
        ' The lambda ignores the sender and event arguments and calls open on every click.
        parent.DropDownItems.Add(text, Nothing, Sub(s, a) open())
    End Sub

    ''' <summary>
    ''' ByRef lets the shared field passed in, such as ObjUser, receive the new form. Each call
    ''' builds a fresh instance and overwrites the field's earlier reference without closing that
    ''' form. The New constraint requires a parameterless constructor.
    ''' </summary>
    Private Sub Open(Of T As {Form, New})(ByRef obj As T)
        obj = New T
        obj.Show()
    End Sub

    Private Sub BuildMenu()
        ' Every entry passes its shared form field by reference to Open, so the field always
        ' points at the most recently opened copy of that screen.
        Dim settings As New ToolStripMenuItem("Settings")
        AddItem(settings, "Port Setting", Sub() Open(ObjPortSetting))
        AddItem(settings, "Sim Setting", Sub() Open(ObjSimSet))
        AddItem(settings, "Ussd Setting", Sub() Open(ObjUssdSetting))
        AddItem(settings, "Ussd Stk Setting", Sub() Open(ObjUssdStk))
        AddItem(settings, "Pre Ussd Setting", Sub() Open(ObjPreUssd))
        AddItem(settings, "Pre Ussd Stk Setting", Sub() Open(ObjPreeUssdStk))
        AddItem(settings, "Upload Setting", Sub() Open(ObjUploadSetting))
        AddItem(settings, "Recharge Api Setting", Sub() Open(ObjRechargApiSeting))
        AddItem(settings, "Message Parser", Sub() Open(ObjMsgParser))
        AddItem(settings, "Api Parser", Sub() Open(ObjApiParser))
        AddItem(settings, "General Api Response Setting", Sub() Open(ObjGenRespSett))
        AddItem(settings, "Advance Common Setting", Sub() Open(ObjAdvCommSett))
        AddItem(settings, "Backup", Sub() Open(ObjBackupDb))
        AddItem(settings, "IP Address", Sub() Open(ObjIpaddress))
        AddItem(settings, "Quantum", Sub() Open(ObjQuantum))
        AddItem(settings, "Service", Sub() Open(ObjOperator))
        AddItem(settings, "Service Down", Sub() Open(ObjSer_Down))
        AddItem(settings, "Fail Key", Sub() Open(ObjFail))
        AddItem(settings, "Sms Template", Sub() Open(ObjSmsTemp))
        AddItem(settings, "Personalize Notification", Sub() Open(ObjPersonalNotification))
        AddItem(settings, "Offer Settings", Sub() Open(ObjOfferSetting))
        AddItem(settings, "Balance Cap", Sub() Open(ObjBalanceCap))
        AddItem(settings, "Yahoo Setting", Sub() Open(ObjYahooSetting))
        AddItem(settings, "Facebook Setting", Sub() Open(ObjFbSetting))
        AddItem(settings, "ZalnoLio", Sub() Open(ObjZalnoLio))
        AddItem(settings, "Bank", Sub() Open(ObjBankDetails))
        AddItem(settings, "SurPlus", Sub() Open(ObjSurPlus))
        AddItem(settings, "SurPlus DMT", Sub() Open(ObjDMT_Surplus))
        AddItem(settings, "Extra Commision", Sub() Open(ObjExtraCommision))
        AddItem(settings, "ReProcess", Sub() Open(ObjReProcess))
        AddItem(settings, "Http Listener", Sub() Open(ObjfrmHttp))
        AddItem(settings, "Set Admin Password", Sub() Open(ObjSetPword))
        AddItem(settings, "Generate Key", Sub() Open(ObjGenerateKey))

        Dim users As New ToolStripMenuItem("Users")
        AddItem(users, "User", Sub() Open(ObjUser))
        AddItem(users, "User Search", Sub() Open(ObjUserSearch))
        AddItem(users, "User Balance Data", Sub() Open(ObjUserBalData))
        AddItem(users, "Add Admin Balance", Sub() Open(ObjAddAdminBal))
        AddItem(users, "Balance Tally View", Sub() Open(ObjViewAdminBal))
        AddItem(users, "Credit Debit Detail", Sub() Open(ObjCrDrDetail))
        AddItem(users, "Cross Credit Check", Sub() Open(ObjCreditCrossCheck))
        AddItem(users, "Cross Debit Check", Sub() Open(ObjDebitCrossCheck))
        AddItem(users, "Refund Cross Check", Sub() Open(ObjRefundCrossCheck))
        AddItem(users, "Payment Cross Check", Sub() Open(ObjPaymentCrossCheck))
        AddItem(users, "Notify Cross Check", Sub() Open(ObjNotifCrossCheck))
        AddItem(users, "Accounting", Sub() Open(ObjAccountingPopUp))

        Dim reports As New ToolStripMenuItem("Reports")
        AddItem(reports, "Statement", Sub() Open(ObjStatement))
        AddItem(reports, "Daily Statement", Sub() Open(ObjDailyStatement))
        AddItem(reports, "Daily Statement Closing", Sub() Open(ObjDailyStmntCls))
        AddItem(reports, "Daily Usage", Sub() Open(ObjDailyUsage))
        AddItem(reports, "Daily Usage Date Wise", Sub() Open(ObjDailyUsageDateWise))
        AddItem(reports, "Daily Usage By User", Sub() Open(ObjDailyUsageByUser))
        AddItem(reports, "Sim Tally", Sub() Open(ObjSimTally))
        AddItem(reports, "Purchase Settings", Sub() Open(ObjPurchaseSettings))
        AddItem(reports, "Purchase Report", Sub() Open(ObjPurchaseReport))
        AddItem(reports, "Delete Data", Sub() Open(ObjDeleteData))
        AddItem(reports, "Archive And Delete", Sub() Open(ObjArchive_Delete))
        AddItem(reports, "Delete Archive", Sub() Open(ObjDelete_Archive_Data))
        AddItem(reports, "Complain", Sub() Open(ObjCompalin))
        AddItem(reports, "Income", Sub() Open(ObjIncomeTab))
        AddItem(reports, "Income Entry", Sub() Open(ObjIncometabEntry))
        AddItem(reports, "Coupon Entry Details", Sub() Open(ObjCouponView))

        Dim recharge As New ToolStripMenuItem("Recharge")
        AddItem(recharge, "Inbox Recharge", Sub() Open(ObjInboxRecharge))
        AddItem(recharge, "Send Sms", Sub() Open(ObjSendSms))
        AddItem(recharge, "Send Sms To User", Sub() Open(ObjSendToUser))
        AddItem(recharge, "Sms Balance", Sub() Open(ObjSmsBalance))
        AddItem(recharge, "Stk Test", Sub() Open(ObjStkTest))

        Dim offers As New ToolStripMenuItem("Offers")
        AddItem(offers, "Offer Cross Check", Sub() Open(Objoffer_cross_check))
        AddItem(offers, "Offer Cross Check Active", Sub() Open(Objoffer_cross_check_active))
        AddItem(offers, "R Offer Calculation", Sub() Open(ObjROffer_Calculation))
        AddItem(offers, "Import Database", Sub() Open(ObjImportDb))

        Dim licence As New ToolStripMenuItem("Licence")
        AddItem(licence, "Register", Sub() Open(Dia1))
        AddItem(licence, "Unregister", Sub() Open(Dia2))
        AddItem(licence, "About Us", Sub() Open(AboutUs))

        ' AddRange order sets the left-to-right order of the top-level menus.
        MenuStrip1.Items.AddRange(New ToolStripItem() {settings, users, reports, recharge, offers, licence})
    End Sub
#End Region

#Region "Channels"
    ''' <summary>One row per channel from InputChannel to getLimit with its cominfo row and whether it runs.</summary>
    Sub LoadChannels()
        ' The columns have no type given, so they are String columns, and the Boolean thread_flag
        ' value is stored as its text.
        Dim table As New DataTable
        table.Columns.Add("Channel")
        table.Columns.Add("SimSms")
        table.Columns.Add("SimApp")
        table.Columns.Add("SettingName")
        table.Columns.Add("Running")
        ' One connection stays open for the whole loop, and each channel runs its own short query
        ' on it.
        Using cn As New MySqlConnection(ConStr1)
            cn.Open()
            For i As Integer = InputChannel To getLimit
                Using cmd As New MySqlCommand("select simsms,SimApp,SettingName from cominfo where channel=@channel", cn)
                    ' The key is "Channel" plus the number; for example, i = 3 looks up
                    ' "Channel3".
                    cmd.Parameters.AddWithValue("@channel", "Channel" & i)
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        If dr.Read Then
                            table.Rows.Add("Channel" & i, dr("simsms").ToString, dr("SimApp").ToString, dr("SettingName").ToString, thread_flag(i))
                        Else
                            ' A channel with no cominfo row still gets a row with blank settings,
                            ' so every number in the range appears.
                            table.Rows.Add("Channel" & i, "", "", "", thread_flag(i))
                        End If
                    End Using
                End Using
            Next
        End Using
        ' The selected row index is saved before rebinding, because assigning a new DataSource
        ' resets the current cell. It is restored only if that index still exists.
        Dim selected As Integer = If(dgvChannels.CurrentCell Is Nothing, 0, dgvChannels.CurrentCell.RowIndex)
        dgvChannels.DataSource = table
        If selected < dgvChannels.Rows.Count Then dgvChannels.CurrentCell = dgvChannels.Rows(selected).Cells(0)
    End Sub

    Private Function SelectedChannel() As DataGridViewRow
        If dgvChannels.CurrentRow Is Nothing Then Return Nothing
        ' As a side effect, this stores the row's channel name and SimApp in shared fields;
        ' btnStart and btnStop then parse the channel number back out of recharge_info_channel_no.
        recharge_info_channel_no = dgvChannels.CurrentRow.Cells("Channel").Value.ToString
        recharge_info_service = dgvChannels.CurrentRow.Cells("SimApp").Value.ToString
        Return dgvChannels.CurrentRow
    End Function

    Private Sub btnRechargeInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRechargeInfo.Click
        If SelectedChannel() Is Nothing Then Return
        ObjRecharge = New frmUpdateTran
        ObjRecharge.Show()
    End Sub

    Private Sub btnPending_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPending.Click
        If SelectedChannel() Is Nothing Then Return
        ObjPendingRechInfo = New frmPendingRechInfo
        ObjPendingRechInfo.Show()
    End Sub

    Private Sub btnTimeout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTimeout.Click
        If SelectedChannel() Is Nothing Then Return
        Dim ObjTimeout As New frmTimeoutRecharge
        ObjTimeout.Show()
    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        If SelectedChannel() Is Nothing Then Return
        ' "Channel12" loses its prefix to give "12", and Val gives 12; a blank name gives 0.
        Dim i As Integer = CInt(Val(recharge_info_channel_no.Replace("Channel", "")))
        ' A channel already flagged as running is left alone, so a second click does not create a
        ' second ThreadStartClass.
        If thread_flag(i) Then Return
        ObjThreadStart(i) = New ThreadStartClass(i)
        ThrStart(i) = New Thread(AddressOf ObjThreadStart(i).Start)
        ThrStart(i).Start()
        ' Join blocks the UI thread until Start returns, so LoadChannels shows the Running state
        ' as it stands afterwards.
        ThrStart(i).Join()
        LoadChannels()
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click
        If SelectedChannel() Is Nothing Then Return
        Dim i As Integer = CInt(Val(recharge_info_channel_no.Replace("Channel", "")))
        ' A channel never started in this session has no ThreadStartClass, so there is nothing to
        ' stop.
        If ObjThreadStart(i) Is Nothing Then Return
        ThrStop(i) = New Thread(AddressOf ObjThreadStart(i).Stop)
        ThrStop(i).Start()
        ThrStop(i).Join()
        LoadChannels()
    End Sub

    ''' <summary>Opens ComPort(n) on the port and returns the modem's answer to an identification command, "" when none answers.</summary>
    Function CheckDetail(ByVal channelNo As String, ByVal portName As String, ByVal channel As String) As String
        Dim n As Integer = CInt(Val(channelNo))
        Try
            ' Any port already held in this slot is closed first, so the same port name can be
            ' opened again.
            If ComPort(n) IsNot Nothing AndAlso ComPort(n).IsOpen Then ComPort(n).Close()
            ComPort(n) = New IO.Ports.SerialPort(portName)
            ComPort(n).Open()
            ' Stale input is discarded, so the collected answer holds only the reply to ATI.
            ComPort(n).DiscardInBuffer()
            ComPort(n).Write("ATI" & vbCr)
            Dim answer As String = ""
            ' The port is polled 20 times at 100 ms, about 2 seconds in all. The method returns as
            ' soon as "OK" appears, with every "OK" removed and the text trimmed. On timeout it
            ' returns "" and leaves the port open.
            For wait As Integer = 1 To 20
                Thread.Sleep(100)
                answer &= ComPort(n).ReadExisting()
                If answer.Contains("OK") Then Return answer.Replace("OK", "").Trim()
            Next
        Catch ex As Exception
            ' Errors go into that channel's own log, newest first, keyed by the parsed channel
            ' number.
            txtlog(n) = txtlog(n).Insert(0, Now & " " & channel & " CheckDetail : " & ex.Message & vbCrLf)
        End Try
        Return ""
    End Function
#End Region

#Region "Search In Inbox"
    Private Sub txtSrch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSrchMob.TextChanged, txtSrchAmnt.TextChanged
        Dim table As New DataTable
        Try
            ' Both filters use LIKE with wildcards on both sides, so an empty box becomes "%%",
            ' which matches any non-null message. Clearing both boxes therefore lists every row,
            ' newest autono first. This runs on each keystroke in either box.
            Using adp As New MySqlDataAdapter("select * from received where message like @mob and message like @amnt order by autono desc", ConStr1)
                adp.SelectCommand.Parameters.AddWithValue("@mob", "%" & txtSrchMob.Text & "%")
                adp.SelectCommand.Parameters.AddWithValue("@amnt", "%" & txtSrchAmnt.Text & "%")
                adp.Fill(table)
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & " Search In Inbox :" & ex.Message & vbCrLf)
        End Try
        ' After a failed query the table is empty, so the grid is cleared instead of showing stale
        ' results.
        dgvSrch.DataSource = table
    End Sub
#End Region

    Private Sub LogTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles LogTimer.Tick
        ' The combined log is rebuilt every tick but assigned only when it changed, so unchanged
        ' text is not reset in the box.
        Dim text As String = ErrorLogTab & NotifyLog & HttpLog & GtalkLog & YahooLog & FbLog
        If txtLogView.Text <> text Then txtLogView.Text = text
        If dgvChannels.CurrentRow IsNot Nothing Then
            ' The current grid row's channel number indexes the per-channel logs, so it must lie
            ' within the range the load loop set up.
            Dim n As Integer = CInt(Val(dgvChannels.CurrentRow.Cells("Channel").Value.ToString.Replace("Channel", "")))
            text = txtlog(n) & txtRechLog(n)
            If txtChannelLog.Text <> text Then txtChannelLog.Text = text
        End If
        ' On one line, the Else part is a nested If. Yahoo shows "Logged Out" once it is neither
        ' logged in nor connecting and its label is not blank. Facebook switches only from "Logged
        ' In", so "Connecting..." stays until it is replaced.
        If YahooIn Then lblStatusYahooIn.Text = "Logged In" Else If Not YahooConnectIn And lblStatusYahooIn.Text <> "" Then lblStatusYahooIn.Text = "Logged Out"
        If FbIn Then lblStatusFbIn.Text = "Logged In" Else If Not FbConnectIn And lblStatusFbIn.Text = "Logged In" Then lblStatusFbIn.Text = "Logged Out"
    End Sub

#Region "Yahoo In and Facebook In"
    Private Sub btnYahooConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnYahooConnect.Click
        ' The guard stops a repeated click from starting a second reader and writer pair; nothing
        ' here resets it.
        If YahooConnectIn Then Return
        YahooConnectIn = True
        Ping_runProcess = New Process
        Ping_runStartInfo = New ProcessStartInfo
        ArrayListRequestQueueIn = New ArrayList
        lblStatusYahooIn.Text = "Connecting..."
        ' The reader receives one space-separated string: jar path, trimmed id, then password.
        ObjYahooRead = New YahooRead(JarPath & " " & txtYahooId.Text.Trim & " " & txtYahooPwd.Text)
        thr_YahooRead = New Thread(AddressOf ObjYahooRead.ReadMessage) With {.IsBackground = True}
        thr_YahooRead.Start()
        ObjYahooWrite = New YahooWrite
        thr_YahooWrite = New Thread(AddressOf ObjYahooWrite.WriteMessage) With {.IsBackground = True}
        thr_YahooWrite.Start()
    End Sub

    Private Sub btnYahooDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnYahooDisconnect.Click
        ' Disconnect only sets the shared outgoing id, message and Sent flag and clears YahooIn;
        ' it does not stop the threads.
        WId = txtYahooId.Text.Trim
        WMessage = "Loggout"
        Sent = True
        YahooIn = False
    End Sub

    Private Sub btnFbConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFbConnect.Click
        If FbConnectIn Then Return
        FbConnectIn = True
        Ping_runProcessFb = New Process
        Ping_runStartInfoFb = New ProcessStartInfo
        ArrayListRequestQueueInFb = New ArrayList
        lblStatusFbIn.Text = "Connecting..."
        ObjFbRead = New FbRead(FbJarPath & " " & txtFbId.Text.Trim & " " & txtFbPwd.Text)
        thr_FbRead = New Thread(AddressOf ObjFbRead.ReadMessage) With {.IsBackground = True}
        thr_FbRead.Start()
        ObjFbWrite = New FbWrite
        thr_FbWrite = New Thread(AddressOf ObjFbWrite.WriteMessage) With {.IsBackground = True}
        thr_FbWrite.Start()
    End Sub

    Private Sub btnFbDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFbDisconnect.Click
        WIdFb = txtFbId.Text.Trim
        WMessageFb = "Loggout"
        SentFb = True
        FbIn = False
    End Sub
#End Region

    ''' <summary>HTTP GET of the gateway URL: the trimmed body, or the error text when it fails.</summary>
    Function SendSmsViaUrl(ByVal url As String, ByVal kind As String, ByVal timeoutMs As Integer) As String
        Try
            ' The result is implicitly narrowed to HttpWebRequest, so a non-HTTP URL fails here
            ' and falls into the Catch.
            Dim request As HttpWebRequest = WebRequest.Create(url)
            request.Timeout = timeoutMs
            Using response As WebResponse = request.GetResponse()
                Using reader As New StreamReader(response.GetResponseStream())
                    Return reader.ReadToEnd().Trim()
                End Using
            End Using
        Catch ex As Exception
            NotifyLog = NotifyLog.Insert(0, Date.Now & " SendSmsViaUrl(" & kind & ") :" & ex.Message & vbCrLf)
            ' The return value is a string either way, so a failure comes back as the exception
            ' text and is also logged in NotifyLog under its kind.
            Return ex.Message
        End Try
    End Function

#Region "Gtalk"
    Private gtalkAccount As String

    Private Sub btnGtalkConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGtalkConnect.Click
        ' Any earlier client is closed before it is replaced, so only one connection is open.
        ' objXmppGtalk must already exist on the first click.
        objXmppGtalk.Close()
        gtalkAccount = txtGtalkId.Text.Trim
        ' The username is the part before "@": for example, "name@host" gives "name". The full id
        ' is kept in gtalkAccount for the log.
        objXmppGtalk = New agsXMPP.XmppClientConnection With {.Username = txtGtalkId.Text.Trim.Split("@"c)(0), .Password = txtGtalkPwd.Text, .Server = txtGtalkServer.Text.Trim}
        ' These handlers can run on the client's thread, which is why GtalkStatus marshals its
        ' label update.
        AddHandler objXmppGtalk.OnLogin, Sub(s) GtalkStatus(True, "Logged In")
        AddHandler objXmppGtalk.OnAuthError, Sub(s, reason) GtalkStatus(False, "Login Failed : " & reason)
        AddHandler objXmppGtalk.OnClose, Sub(s) GtalkStatus(False, "Connection Closed")
        lblStatusGtalk.Text = "Connecting..."
        objXmppGtalk.Open()
    End Sub

    Private Sub btnGtalkDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGtalkDisconnect.Click
        objXmppGtalk.Close()
        GtalkStatus(False, "Disconnected")
    End Sub

    ''' <summary>Sets GtalkLogin; a failure or a close goes into GtalkLog. Called from the client's thread too.</summary>
    Private Sub GtalkStatus(ByVal loggedIn As Boolean, ByVal text As String)
        GtalkLogin = loggedIn
        If Not loggedIn Then GtalkLog = GtalkLog.Insert(0, Date.Now & " Gtalk " & gtalkAccount & " : " & text & vbCrLf)
        ' GtalkLogin and GtalkLog are set on the calling thread, while the label change is posted
        ' to the UI thread with BeginInvoke.
        BeginInvoke(Sub() lblStatusGtalk.Text = text)
    End Sub

    ''' <summary>Sends a chat message from the logged-in Gtalk account (called from the notification workers).</summary>
    Sub SendViaGtalk(ByVal toAddress As String, ByVal msg As String)
        objXmppGtalk.Send(New agsXMPP.protocol.client.Message(Trim(toAddress), msg))
    End Sub
#End Region

#Region "Walk-in lists"
    Private Sub FillCombo(ByVal combo As ComboBox, ByVal query As String)
        ' Items are cleared first, so reloading does not duplicate entries. Only the first column
        ' of each row is used.
        combo.Items.Clear()
        Using cn As New MySqlConnection(ConStr1)
            Using cmd As New MySqlCommand(query, cn)
                cn.Open()
                Using dr As MySqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        combo.Items.Add(dr(0).ToString())
                    End While
                End Using
            End Using
        End Using
    End Sub

    Sub GetWalkInService()
        FillCombo(cmbWalkInService, "select Service from GlobalService order by Service")
    End Sub

    Sub GetWalkInUser()
        FillCombo(cmbWalkInUser, "select UName from userinfo order by UName")
    End Sub

    Sub GetPaymentnTfrRetUser()
        ' Only users whose TypeName is exactly 'User' are excluded.
        FillCombo(cmbPaymentUser, "select UName from userinfo where TypeName<>'User' order by UName")
    End Sub
#End Region

#Region "User backup"
    Sub Take_User_Backup()
        Using backup As New frmBackup
            ' The CSV text MakeCsv returns is not used here, and the backup form is disposed
            ' afterwards.
            backup.MakeCsv()
        End Using
    End Sub

    Sub Take_User_BackupServer()
        Dim data As String
        Using backup As New frmBackup
            data = backup.MakeCsv()
        End Using
        Using client As New WebClient
            ' UploadString sends the CSV with POST by default. Any failure here propagates to
            ' ServerUploadTimer_Tick.
            client.UploadString(Setting("ServerUploadUrl"), data)
        End Using
    End Sub

    Private Sub CsvTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles CsvTimer.Tick
        Take_User_Backup()
    End Sub

    Private Sub ServerUploadTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ServerUploadTimer.Tick
        Try
            Take_User_BackupServer()
        Catch ex As Exception
            ' A failed upload is logged and the timer stays enabled, so the upload is tried again
            ' at the next interval.
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & " Server Upload :" & ex.Message & vbCrLf)
        End Try
    End Sub
#End Region
End Class
