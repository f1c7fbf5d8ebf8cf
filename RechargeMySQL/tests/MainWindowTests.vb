Imports System.IO
Imports System.Net

''' <summary>The main window: what its load sets going, its menu and the members other screens call.</summary>
Public Class MainWindowTests
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub TheLoadFillsTheSettingsTheUsersAndTheLogs()
        ' After load, the NotifyVia setting is cached as "Sms" and the page size is 100.
        Assert.Equal("Sms", GlobalSettingDict("NotifyVia").Vall)
        Assert.Equal(100, LimitCount)
        ' getLimit is the last channel number: with InputChannel 1 and Limit 10 it is 10.
        Assert.Equal(InputChannel + Limit - 1, getLimit)
        Assert.True(UserDetailDictionary.ContainsKey("9000000000"))
        Assert.Equal("admin", UserDetailDictionary("9000000000").UserNamee)
        Assert.NotNull(ErrorLogTab)
        ' The log array holds an entry at getLimit, the highest channel index.
        Assert.NotNull(txtlog(getLimit))
    End Sub

    <Fact>
    Public Sub AMenuItemOpensItsScreen()
        ' The Settings > Quantum item is found by its text. First throws if either text is
        ' missing.
        Dim item As ToolStripItem = MainForm.MenuStrip1.Items.Cast(Of ToolStripMenuItem)().First(Function(m) m.Text = "Settings").DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Quantum")
        item.PerformClick()
        Assert.True(ObjQuantum.Visible)
        ObjQuantum.Close()
    End Sub

    <Fact>
    Public Sub SendSmsViaUrlReturnsTheBodyOrTheErrorText()
        Dim url As String
        Using gateway As New TestHttpServer With {.Reply = "  sent "}
            url = gateway.Url
            ' The reply body "  sent " comes back trimmed to "sent", and exactly one request with
            ' the given path and query reached the server.
            Assert.Equal("sent", MainForm.SendSmsViaUrl(url & "sms?to=9000000001", "s", 5000))
            Assert.Equal("/sms?to=9000000001", gateway.Requests.Single())
        End Using
        ' Once the server is disposed, the same URL fails. The call is expected to return
        ' non-empty error text rather than throw.
        Assert.NotEqual("", MainForm.SendSmsViaUrl(url & "sms", "f", 2000))
    End Sub

    <Fact>
    Public Sub TakeUserBackupWritesTheUserRowsAsCsv()
        Dim folder As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "userbackup" & Guid.NewGuid().ToString("N"))
        ' CsvPath points at a folder that does not exist yet. UpdateChckGlobalSettings makes the
        ' new value visible before the backup runs.
        Exec("update GlobalSettings set Val=@p0 where KeyName='CsvPath'", folder)
        ObjFunction.UpdateChckGlobalSettings("CsvPath")
        MainForm.Take_User_Backup()
        ' The whole tree under the folder is searched, and Single requires the backup to have
        ' written exactly one csv.
        Dim csv As String = Directory.GetFiles(folder, "*.csv", SearchOption.AllDirectories).Single()
        Dim lines As String() = File.ReadAllLines(csv)
        Assert.StartsWith("UserName,UserId,MobileNo", lines(0))
        ' The admin row starts with user admin, id 1001 and mobile 9000000000.
        Assert.Contains(lines, Function(l) l.StartsWith("admin,1001,9000000000,"))
    End Sub

    <Fact>
    Public Sub SearchInInboxOfAChannelsRechargeListsTheMatchingInboxRowsOnTheSrchTab()
        Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, UserName, CurTime, RechargeMobileNo) values (701, 'airtel', 'RR', 49, @p0, 'Timeout', 'admin', now(), '9811111111')", "Channel" & (InputChannel + 5))
        ' Both inbox rows are on the recharge's channel, but only 801 mentions the recharged
        ' mobile 9811111111, so only 801 should match.
        Exec("insert into received values (801, 'AIRTEL', 'Recharge of Rs 49 for 9811111111 done', now(), @p0, false), (802, 'AIRTEL', 'Rs 49 for 9822222222', now(), @p0, false)", "Channel" & (InputChannel + 5))
        MainForm.TabControl1.SelectedTab = MainForm.TabChannels
        ' Row 5 is the grid row paired with channel InputChannel+5.
        MainForm.dgvChannels.CurrentCell = MainForm.dgvChannels.Rows(5).Cells(0)
        MainForm.btnRechargeInfo.PerformClick()
        ' The first recharge row is ticked so the inbox search uses it.
        ObjRecharge.dgvRecharge(0, 0).Value = True
        ObjRecharge.SrchInbox.PerformClick()
        Assert.Equal("Srch", MainForm.TabControl1.SelectedTab.Name)
        ' The results are read from the Srch tab's grid through its DataSource, which is expected
        ' to be a DataTable.
        Dim listed As DataTable = MainForm.dgvSrch.DataSource
        Assert.Equal(1, listed.Rows.Count)
        Assert.Equal(801, CInt(listed.Rows(0)("AutoNo")))
        ObjRecharge.Close()
    End Sub

    Friend Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        ' Binds loopback port 0 so the system assigns a free port, then reads the port back
        ' through the function's name before releasing it.
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function
End Class
