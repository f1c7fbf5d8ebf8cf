Imports System.IO

''' <summary>Channels: start and stop from the main window, an SMS through a started channel, CheckDetail; each against the modem stand-in on a pseudo-terminal.</summary>
Public Class ChannelTests
    Implements IDisposable

    ''' <summary>
    ''' socat process that links the pseudo-terminal to the modem program. Dispose kills it if it is
    ''' still running.
    ''' </summary>
    Private ReadOnly socat As Process
    ''' <summary>
    ''' Each instance gets its own device path from a six-character GUID slice, for example
    ''' /tmp/ttyRechargeTest3f9a1c. Tests that run again or side by side therefore do not share a
    ''' link.
    ''' </summary>
    Private ReadOnly port As String = "/tmp/ttyRechargeTest" & Guid.NewGuid().ToString("N").Substring(0, 6)
    ''' <summary>
    ''' The modem program gets this temp file as its argument. ModemSaw reads the file back to see
    ''' what reached the modem.
    ''' </summary>
    Private ReadOnly modemLog As String = IO.Path.GetTempFileName()
    Private ReadOnly channel As Integer

    Public Sub New()
        TestDb.Start()
        Dim modem As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/Modem/bin/Debug/Modem.exe"))
        ' socat creates a raw pty with echo off, links it at port, and runs the modem exe under
        ' mono with the log path. The inner doubled quotes keep "mono exe log" together as the
        ' single EXEC argument.
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & port & " EXEC:""mono " & modem & " " & modemLog & """")
        ' Waits up to 50 × 100 ms = 5 s for socat to create the link. A timeout ends the loop
        ' without failing, so a missing port only shows up later when the channel tries to open
        ' it.
        For i As Integer = 1 To 50
            If File.Exists(port) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Channel numbers and grid rows are paired. Channel InputChannel+7 is expected at
        ' dgvChannels row 7 after LoadChannels, which is why row 7 is selected below.
        channel = InputChannel + 7
        ' Deleting before inserting keeps a row left over from an earlier run from doubling the
        ' channel. Both cominfo and comportsetting are keyed by the "Channel" & n name.
        Exec("delete from cominfo where Channel=@p0", "Channel" & channel)
        Exec("insert into cominfo (Channel, SimSms, SimApp, SettingName, ComPort, Modem) values (@p0, 'Sim', 'airtel', 's1', @p1, 'Huawei GSM 3G')", "Channel" & channel, port)
        Exec("delete from comportsetting where Comport=@p0", "Channel" & channel)
        Exec("insert into comportsetting values (@p0, '115200', '0:Parity.None', '8', '1:StopBits.One', '0:Handshake.None')", "Channel" & channel)
        ' The grid is reloaded so it holds the new row before row 7 is made current. Start and
        ' Stop act on whichever channel row is current.
        MainForm.LoadChannels()
        MainForm.TabControl1.SelectedTab = MainForm.TabChannels
        MainForm.dgvChannels.CurrentCell = MainForm.dgvChannels.Rows(7).Cells(0)
    End Sub

    ''' <summary>
    ''' Re-reads the whole modem log every 100 ms for up to 10 s. It returns False on timeout, so
    ''' the caller's Assert reports the failure.
    ''' </summary>
    Private Function ModemSaw(ByVal text As String) As Boolean
        For i As Integer = 1 To 100
            If File.ReadAllText(modemLog).Contains(text) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact>
    Public Sub StartOpensTheChannelsModemAndStopClosesIt()
        MainForm.btnStart.PerformClick()
        ' The flag, the open port and the setting name are all checked straight after the click,
        ' so Start is expected to finish this work before it returns.
        Assert.True(thread_flag(channel))
        Assert.True(ComPort(channel).IsOpen)
        Assert.Equal("s1", AllSettingName(channel))
        Assert.Equal("True", MainForm.dgvChannels.Rows(7).Cells("Running").Value.ToString)
        MainForm.btnStop.PerformClick()
        Assert.False(thread_flag(channel))
        Assert.False(ComPort(channel).IsOpen)
    End Sub

    <Fact>
    Public Sub AnSmsFromTheSendScreenGoesOutThroughTheStartedChannel()
        MainForm.btnStart.PerformClick()
        ObjSendSms = New frmSendSms
        ObjSendSms.Show()
        ObjSendSms.txtmob.Text = "9811111111"
        ObjSendSms.txtMsg.Text = "balance low"
        ObjSendSms.btnSend.PerformClick()
        Assert.True(ModemSaw("SMS to 9811111111: balance low"))
        MainForm.btnStop.PerformClick()
    End Sub

    ''' <summary>
    ''' Works like ModemSaw but pumps the UI message queue before each check. That lets pending
    ''' writes to txtChannelLog land before the text is tested.
    ''' </summary>
    Private Function ChannelLogShows(ByVal text As String) As Boolean
        For i As Integer = 1 To 100
            Application.DoEvents()
            If MainForm.txtChannelLog.Text.Contains(text) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact>
    Public Sub TheSelectedChannelsLogShowsItsStartAndTheSmsBalanceReply()
        Exec("update cominfo set SimApp='airtel(Bal)' where Channel=@p0", "Channel" & channel)
        Exec("delete from smssetting where SettingName='s1'")
        Exec("insert into smssetting values ('s1', 'airtel', 'Bal', 'BAL', '121', '')")
        ' Sms Balance offers the services of the channels started in this run: only this one.
        Array.Clear(balancecheck_operator, 0, balancecheck_operator.Length)
        MainForm.btnStart.PerformClick()
        Assert.True(ChannelLogShows("Channel" & channel & " started on " & port))
        ObjSmsBalance = New frmSmsBalance
        ObjSmsBalance.Show()
        ' The balance screen's first command button is fetched by its name, smsCmdBalance0. The
        ' CType fails if that control is missing or is not a Button.
        CType(ObjSmsBalance.Controls("smsCmdBalance0"), Button).PerformClick()
        Assert.True(ChannelLogShows("Command :BAL"))
        ' "+CMGS:" is the modem's AT-command answer to an SMS send. Seeing it in the log shows
        ' that the BAL command went out as a message to 121 and the modem replied.
        Assert.True(ChannelLogShows("+CMGS:"))
        MainForm.btnStop.PerformClick()
        ' The next channel's cominfo row is deleted while its grid row (row 8) stays. Starting it
        ' then takes the path that logs the missing row instead of opening a port.
        Exec("delete from cominfo where Channel=@p0", "Channel" & (channel + 1))
        MainForm.dgvChannels.CurrentCell = MainForm.dgvChannels.Rows(8).Cells(0)
        MainForm.btnStart.PerformClick()
        Assert.True(ChannelLogShows("No cominfo row for Channel" & (channel + 1)))
    End Sub

    <Fact>
    Public Sub CheckDetailReturnsTheModemsIdentificationOrNothing()
        ' CheckDetail is given the channel number as a string, the device path and the channel
        ' name. It is expected to return the identification text that the modem program answers
        ' with.
        Assert.Equal("Modem stand-in", MainForm.CheckDetail(CStr(channel), port, "Channel" & channel))
        ' The channel's port is closed before the second call. That call names a path that does
        ' not exist and is expected to return an empty string rather than throw.
        ComPort(channel).Close()
        Assert.Equal("", MainForm.CheckDetail(CStr(channel), "/tmp/no-such-port", "Channel" & channel))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill is skipped once socat has exited, because Process.Kill on an exited process throws.
        If Not socat.HasExited Then socat.Kill()
    End Sub
End Class
