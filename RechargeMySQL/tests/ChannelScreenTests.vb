''' <summary>A channel's Pending and Timeout screens, opened from the channel list as the main window does.</summary>
Public Class ChannelScreenTests
    ''' <summary>
    ''' The channel number this class works on. In the tables it appears prefixed with "Channel".
    ''' </summary>
    Private ReadOnly channel As Integer

    Public Sub New()
        TestDb.Start()
        ' The same offset, 13, is used below as the grid row to select, so the two values go
        ' together.
        channel = InputChannel + 13
        AddUser("chanuser", "9177777777", "admin", 500)
        ' Earlier recharges and cominfo rows for this channel are deleted, so each test starts
        ' with only its own rows.
        Exec("delete from rechargetable where Channel=@p0", "Channel" & channel)
        Exec("delete from cominfo where Channel=@p0", "Channel" & channel)
        Exec("insert into cominfo (Channel, SimSms, SimApp, SettingName) values (@p0, 'Sim', 'bsnl(RR)', 's1')", "Channel" & channel)
        ' LoadChannels rebuilds the grid after the insert. Choosing the tab and row sets which
        ' channel btnPending and btnTimeout open.
        MainForm.LoadChannels()
        MainForm.TabControl1.SelectedTab = MainForm.TabChannels
        MainForm.dgvChannels.CurrentCell = MainForm.dgvChannels.Rows(13).Cells(0)
    End Sub

    Private Sub Recharge(ByVal autoNo As Integer, ByVal status As String)
        ' Each row is a recharge of 40 by chanuser on this channel, with the given status.
        Exec("insert into rechargetable values (@p0, 'Sim', '0', '*', 'bsnl', 'RR', 40, @p1, @p2, '0', 'chanuser', '0', '0', now(), '*', '*', '*', '*', '*', now(), 'chanuser', '9866666667', 0, 'sms', '127.0.0.1', '*')", autoNo, "Channel" & channel, status)
    End Sub

    Private Shared Sub CheckAll(ByVal list As ListView)
        For Each item As ListViewItem In list.Items
            item.Checked = True
        Next
    End Sub

    <Fact>
    Public Sub PendingToFailedFromThePendingScreenQueuesTheNotice()
        Recharge(1501, "Pending")
        ' btnPending opens the shared form ObjPendingRechInfo, which is how the test reaches it.
        MainForm.btnPending.PerformClick()
        CheckAll(ObjPendingRechInfo.lsvinbox)
        ObjPendingRechInfo.btnPendingToFail.PerformClick()
        Assert.Equal("Failed", CStr(Scalar("select Status from rechargetable where AutoNo=1501")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from notify where AutoNo=1501")))
        Recharge(1504, "Pending")
        ' alltool reloads the list so that 1504, inserted after the screen opened, can be checked
        ' and deleted.
        ObjPendingRechInfo.alltool.PerformClick()
        CheckAll(ObjPendingRechInfo.lsvinbox)
        ObjPendingRechInfo.deletetool.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from rechargetable where AutoNo=1504")))
        ObjPendingRechInfo.Close()
    End Sub

    <Fact>
    Public Sub TimeoutToSuccessAndTimeoutToFailedWithItsRefundFromTheTimeoutScreen()
        Recharge(1502, "Timeout")
        Dim screen As frmTimeoutRecharge = Nothing
        MainForm.btnTimeout.PerformClick()
        ' The timeout screen is taken from the open forms, with Last picking the newest one.
        screen = Application.OpenForms.OfType(Of frmTimeoutRecharge)().Last()
        CheckAll(screen.lsvinbox)
        screen.btnSuc.PerformClick()
        Assert.Equal("Success", CStr(Scalar("select Status from rechargetable where AutoNo=1502")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from notify where AutoNo=1502")))

        Recharge(1503, "Timeout")
        screen.alltool.PerformClick()
        CheckAll(screen.lsvinbox)
        screen.btnFail.PerformClick()
        Assert.Equal("Failed", CStr(Scalar("select Status from rechargetable where AutoNo=1503")))
        ' 500 plus the 40 refunded for 1503 gives 540. Marking 1502 as Success did not change the
        ' balance.
        Assert.Equal(540D, CDec(Scalar("select Balance from userinfo where UName='chanuser'")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from notify where AutoNo=1503")))
        ' A row changed elsewhere after the list was loaded keeps that status and is not refunded again.
        Recharge(1506, "Timeout")
        screen.alltool.PerformClick()
        Exec("update rechargetable set Status='Failed' where AutoNo=1506")
        CheckAll(screen.lsvinbox)
        screen.btnSuc.PerformClick()
        Assert.Equal("Failed", CStr(Scalar("select Status from rechargetable where AutoNo=1506")))
        Recharge(1507, "Timeout")
        screen.alltool.PerformClick()
        Exec("update rechargetable set Status='Success' where AutoNo=1507")
        CheckAll(screen.lsvinbox)
        screen.btnFail.PerformClick()
        Assert.Equal("Success", CStr(Scalar("select Status from rechargetable where AutoNo=1507")))
        ' Still 540, because 1507 was not refunded.
        Assert.Equal(540D, CDec(Scalar("select Balance from userinfo where UName='chanuser'")))
        Recharge(1505, "Timeout")
        screen.alltool.PerformClick()
        ' The exported header names each exported field.
        FileToChoose = IO.Path.Combine(IO.Path.GetTempPath(), "timeout" & Guid.NewGuid().ToString("N") & ".csv")
        ' The export writes to FileToChoose, so its first line is the header.
        screen.exporttool.PerformClick()
        Dim lines As String() = IO.File.ReadAllLines(FileToChoose)
        Assert.StartsWith("RechargeMobileno,Service,SerType,Amount,", lines(0))
        Assert.Equal(lines(0).Split(","c).Length, lines(1).Split(","c).Length)
        CheckAll(screen.lsvinbox)
        ' Every listed row is checked, so the delete removes 1505.
        screen.deletetool.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from rechargetable where AutoNo=1505")))
        screen.Close()
    End Sub
End Class
