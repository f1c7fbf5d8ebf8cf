Imports System.IO

''' <summary>The chat bridges against their stand-in jars: the In accounts, a notice through the In writer, a channel account's reply.</summary>
Public Class ChatTests
    Public Sub New()
        TestDb.Start()
        MainForm.TabControl1.SelectedTab = MainForm.TabLogin
    End Sub

    ''' <summary>
    ''' Builds the path of a file in a folder next to the test binaries. The chat bridges' sent.txt
    ''' and inbox.txt are read and written there.
    ''' </summary>
    Private Shared Function Beside(ByVal folder As String, ByVal file As String) As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, folder, file)
    End Function

    ''' <summary>
    ''' Checks the condition up to 100 times, 100 ms apart (about 10 s), pumping UI messages in
    ''' between so form-thread work can advance. It returns False instead of throwing.
    ''' </summary>
    Private Shared Function Eventually(ByVal check As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 100
            If check() Then Return True
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact>
    Public Sub TheFacebookInAccountLogsInCarriesANoticeAndLogsOut()
        MainForm.txtFbId.Text = "shopfb"
        ' An empty password is tried first, so the failed-login entry in FbLog is expected before
        ' a real login.
        MainForm.txtFbPwd.Text = ""
        MainForm.btnFbConnect.PerformClick()
        Assert.True(Eventually(Function() FbLog.Contains("login failed for shopfb")))
        ' After the failed attempt, the test disconnects and waits for FbConnectIn to clear, so
        ' the next connect starts from a disconnected state.
        MainForm.btnFbDisconnect.PerformClick()
        Assert.True(Eventually(Function() Not FbConnectIn))
        MainForm.txtFbPwd.Text = "secret"
        MainForm.btnFbConnect.PerformClick()
        Assert.True(Eventually(Function() FbIn))

        AddUser("fbretailer", "9144444444", "admin", 30)
        ' The chat address is stored in Email. UpdateUsersDict is called after the SQL update so
        ' the change is picked up before the recharge row below is handed to notification.
        Exec("update userinfo set Email='4711@chat.facebook.com' where UName='fbretailer'")
        ObjFunction.UpdateUsersDict("9144444444", "fbretailer")
        Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, TransID, ClientTransID, SMSText, SimBalance, UserName, Source, RechargeMobileNo, CurTime) values (904, 'airtel', 'RR', 20, 'Channel1', 'Success', 'OP4', 'CL4', 'msg', '500', 'fbretailer', 'fb', '9877777777', now())")
        Exec("insert into notify values (904, false, '')")
        Assert.True(Eventually(Function() CBool(Scalar("select ReadMsg from notify where AutoNo=904"))))
        Assert.Equal("Send to Fb Id-->4711", CStr(Scalar("select Response from notify where AutoNo=904")))
        Dim sent As String = Beside("facebook", "sent.txt")
        ' sent.txt lines take the form "send <id> <service> <mobile> Rs <amount> <STATUS> TRID
        ' <TransID>", here filled from the 904 row.
        Assert.True(Eventually(Function() File.Exists(sent) AndAlso File.ReadAllText(sent).Contains("send 4711 airtel 9877777777 Rs 20 SUCCESS TRID OP4")))

        MainForm.btnFbDisconnect.PerformClick()
        Assert.True(Eventually(Function() Not FbConnectIn))
        ' The logout is appended to the same sent.txt, so the file is read again only after
        ' disconnect has finished.
        Assert.Contains("logout shopfb Loggout", File.ReadAllText(sent))
    End Sub

    <Fact>
    Public Sub TheYahooInAccountRefusesAnEmptyPassword()
        MainForm.txtYahooId.Text = "shopyahoo"
        MainForm.txtYahooPwd.Text = ""
        MainForm.btnYahooConnect.PerformClick()
        ' With an empty password the connect flag is expected to fall back to False, YahooIn never
        ' to be set, and a failed-login line to be logged.
        Assert.True(Eventually(Function() Not YahooConnectIn))
        Assert.False(YahooIn)
        Assert.Contains("Login Failed for shopyahoo", YahooLog)
    End Sub

    <Fact>
    Public Sub AYahooChannelAccountsReplyLandsInTheInbox()
        Dim channel As Integer = InputChannel + 9
        Exec("delete from cominfo where Channel=@p0", "Channel" & channel)
        ' A Yahoo-type channel has an Account and no ComPort. The empty AccountPassword makes the
        ' first start fail the sign-in.
        Exec("insert into cominfo (Channel, SimSms, SimApp, SettingName, Account, AccountPassword) values (@p0, 'Yahoo', 'airtel', 's1', 'provider1', '')", "Channel" & channel)
        MainForm.LoadChannels()
        MainForm.TabControl1.SelectedTab = MainForm.TabChannels
        ' Channel InputChannel+9 is paired with grid row 9, following the same row-to-channel
        ' pairing as the other channel tests.
        MainForm.dgvChannels.CurrentCell = MainForm.dgvChannels.Rows(9).Cells(0)
        MainForm.btnStart.PerformClick()
        Assert.True(Eventually(Function() YahooSignIn(channel) = "Loggin Failed"))
        ' The channel is stopped, and the test waits for YahooConnect to clear before the password
        ' is set and the channel is started again.
        MainForm.btnStop.PerformClick()
        Assert.True(Eventually(Function() Not YahooConnect(channel)))
        Exec("update cominfo set AccountPassword='pw1' where Channel=@p0", "Channel" & channel)
        MainForm.btnStart.PerformClick()
        Assert.True(Eventually(Function() YahooOut(channel)))
        ' The first word of an inbox line is taken as the sender and the rest as the message. The
        ' expected received row has MobileNo 'AIRTEL' and the remaining text as its Message.
        File.AppendAllText(Beside("yahoojarfile", "inbox.txt"), "AIRTEL Recharge of Rs 30 for 9833333333 is successful" & vbLf)
        ' Counting exactly 1 shows the inbox line became one received row for this channel, not
        ' none and not a duplicate.
        Assert.True(Eventually(Function() CLng(Scalar("select count(*) from received where Channel=@p0 and MobileNo='AIRTEL' and Message='Recharge of Rs 30 for 9833333333 is successful'", "Channel" & channel)) = 1))
        MainForm.btnStop.PerformClick()
        Assert.True(Eventually(Function() Not YahooConnect(channel)))
    End Sub
End Class
