''' <summary>frmUpdateTran (a channel's Recharge Information): the status buttons and Auto Correction 2.</summary>
Public Class UpdateTranTests
    ''' <summary>
    ''' The counter is shared by all instances. Each constructor adds 20 and each row adds 1, so it
    ''' only grows, and nextNo \ 20 is larger for every new instance. This gives each test its own
    ''' channel and AutoNo values that no earlier test used. For example, the first instance reaches
    ''' 1120, takes channel InputChannel + 156 and numbers its rows from 1121.
    ''' </summary>
    Private Shared nextNo As Integer = 1100
    Private ReadOnly channel As String

    Public Sub New()
        TestDb.Start()
        nextNo += 20
        channel = "Channel" & (InputChannel + 100 + nextNo \ 20)
        ' The user starts each test with balance 1000 and the channel with 5000; the Balance
        ' assertions below count from these.
        AddUser("tranuser", "9188888888", "admin", 1000)
        Exec("delete from channelbalance where ChannelId=@p0", channel)
        Exec("insert into channelbalance (ChannelId, Balance) values (@p0, 5000)", channel)
    End Sub

    ''' <summary>Today's rows on the test's channel with these statuses (oldest first); returns their AutoNo.</summary>
    Private Function Rows(ByVal ParamArray rowsOf As (Status As String, Amount As Integer, SimBalance As Integer)()) As Integer()
        Dim numbers As New List(Of Integer)
        For Each r In rowsOf
            nextNo += 1
            ' The values are positional: @p0 is the AutoNo, @p1 the amount, @p2 the channel, @p3
            ' the status and @p4 the sim balance. Because of now(), every row is dated today, and
            ' AutoNo rises with insertion order.
            Exec("insert into rechargetable values (@p0, 'Sim', '0', '*', 'bsnl', 'RR', @p1, @p2, @p3, '0', @p4, '0', '0', now(), '*', '*', '*', '*', '*', now(), 'tranuser', '9866666666', 0, 'sms', '127.0.0.1', '*')", nextNo, r.Amount, channel, r.Status, r.SimBalance)
            numbers.Add(nextNo)
        Next
        Return numbers.ToArray()
    End Function

    ''' <summary>Opens the channel's screen as the main window does.</summary>
    Private Function Open() As frmUpdateTran
        ' The channel and service are set before the form is created and shown. ObjRecharge is
        ' kept because Click closes the screen through it.
        recharge_info_channel_no = channel
        recharge_info_service = "bsnl"
        ObjRecharge = New frmUpdateTran
        ObjRecharge.Show()
        Return ObjRecharge
    End Function

    ''' <summary>Checks the rows (every row when none is named) and clicks the button.</summary>
    Private Sub Check(ByVal screen As frmUpdateTran, ByVal button As Func(Of frmUpdateTran, Object), ByVal ParamArray only As Integer())
        For Each row As DataGridViewRow In screen.dgvRecharge.Rows
            ' Column 0 is the check box and column 1 the AutoNo. Every row is set, so rows not
            ' named are unchecked, not left as they were.
            row.Cells(0).Value = only.Length = 0 OrElse only.Contains(CInt(row.Cells(1).Value))
        Next
        ' The button is made visible first because WinForms' PerformClick raises Click only on a
        ' button that can be selected, which a hidden one cannot. The member is reached late-bound
        ' through the Object the selector returns.
        button(screen).Visible = True
        button(screen).PerformClick()
    End Sub

    ''' <summary>Opens the channel's screen, checks every row and clicks the button.</summary>
    Private Sub Click(ByVal button As Func(Of frmUpdateTran, Object))
        Check(Open(), button)
        ObjRecharge.Close()
    End Sub

    Private Function Listed(ByVal screen As frmUpdateTran) As Integer()
        ' Rows without an AutoNo, such as the grid's empty new row, are skipped. Sorting makes the
        ' comparisons independent of the order the grid shows.
        Return screen.dgvRecharge.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(1).Value IsNot Nothing).Select(Function(r) CInt(r.Cells(1).Value)).OrderBy(Function(n) n).ToArray()
    End Function

    <Fact>
    Public Sub TheListSearchesDeletesAndSwitchesToTheArchive()
        Dim numbers = Rows(("Success", 10, 0), ("Timeout", 20, 0))
        Dim screen = Open()
        Assert.Equal(numbers, Listed(screen))
        screen.serachtool.PerformClick()
        screen.cmdsearch.PerformClick()
        ' Messages.Last is the text of the most recent message box, here the one for a search with
        ' no criteria.
        Assert.Equal("Enter Details for Proper Search.", Messages.Last())
        screen.cmbStatus.Text = "Timeout"
        screen.cmdsearch.PerformClick()
        Assert.Contains(numbers(1), Listed(screen))
        Assert.DoesNotContain(numbers(0), Listed(screen))
        screen.serachtool.PerformClick()
        screen.cmbStatus.Text = "---All---"
        screen.cmdsearch.PerformClick()
        Assert.Equal(numbers, Listed(screen))
        screen.alltool.PerformClick()
        Check(screen, Function(f) f.deletetool, numbers(1))
        ' The delete removes the row from the table as well as from the list.
        Assert.Equal(0L, CLng(Scalar("select count(*) from rechargetable where AutoNo=@p0", numbers(1))))
        Assert.Equal({numbers(0)}, Listed(screen))
        screen.btnSwitch.PerformClick()
        ' The button's text flips once the archive is shown, offering the way back.
        Assert.Equal("Switch to Live", screen.btnSwitch.Text)
        screen.Close()
    End Sub

    <Fact>
    Public Sub InProcessToPendingTimeoutToSuccessAndTimeoutToFailedWithItsRefund()
        Dim numbers = Rows(("InProcess", 10, 0), ("Timeout", 20, 0), ("Timeout", 30, 0), ("Timeout", 50, 0))
        Dim screen = Open()
        Check(screen, Function(f) f.btnPending, numbers(0))
        Check(screen, Function(f) f.btnSuc, numbers(1))
        ' The last row is failed and refunded elsewhere after the list was loaded: no second refund.
        Exec("update rechargetable set Status='Failed' where AutoNo=@p0", numbers(3))
        Check(screen, Function(f) f.btnFail, numbers(2), numbers(3))
        screen.Close()
        Assert.Equal({"Pending", "Success", "Failed", "Failed"}, numbers.Select(AddressOf Status).ToArray())
        Assert.True(Notified(numbers(1)) AndAlso Notified(numbers(2)))
        ' 1000 + 30: the Timeout 30 set to Failed is refunded; the Timeout 20 set to Success and
        ' the already failed 50 change nothing.
        Assert.Equal(1030D, Balance())
    End Sub

    Private Shared Function Status(ByVal autoNo As Integer) As String
        Return CStr(Scalar("select Status from rechargetable where AutoNo=@p0", autoNo))
    End Function

    Private Shared Function Notified(ByVal autoNo As Integer) As Boolean
        Return CLng(Scalar("select count(*) from notify where AutoNo=@p0", autoNo)) = 1
    End Function

    Private Shared Function Balance() As Decimal
        Return CDec(Scalar("select Balance from userinfo where UName='tranuser'"))
    End Function

    <Fact>
    Public Sub FailToSuccessWithNotifyChargesAndSendsTheNoticeAgain()
        Dim no = Rows(("Failed", 30, 0))(0)
        ' The notice already exists and is marked read. The two Fail-to-Success tests differ only
        ' in whether ReadMsg is set back to false.
        Exec("insert into notify values (@p0, true, 'sent')", no)
        Click(Function(f) f.btnFtoSwithNotify)
        Assert.Equal("Success", Status(no))
        ' 1000 − 30: a Failed row was not charged, so turning it to Success charges its amount.
        Assert.Equal(970D, Balance())
        Assert.False(CBool(Scalar("select ReadMsg from notify where AutoNo=@p0", no)))
    End Sub

    <Fact>
    Public Sub FailToSuccessWithoutNotifyChargesAndLeavesTheNoticeAlone()
        Dim no = Rows(("Failed", 30, 0))(0)
        Exec("insert into notify values (@p0, true, 'sent')", no)
        Click(Function(f) f.btnFtoSwithOutNotify)
        Assert.Equal("Success", Status(no))
        Assert.Equal(970D, Balance())
        Assert.True(CBool(Scalar("select ReadMsg from notify where AutoNo=@p0", no)))
    End Sub

    <Fact>
    Public Sub SuccessToFailWithNotifyRefundsAndQueuesTheNotice()
        Dim no = Rows(("Success", 40, 0))(0)
        Click(Function(f) f.btnStoFwithNotify)
        Assert.Equal("Failed", Status(no))
        ' 1000 + 40 refunded. ReadMsg false means the notice will be sent.
        Assert.Equal(1040D, Balance())
        Assert.False(CBool(Scalar("select ReadMsg from notify where AutoNo=@p0", no)))
        ' A row failed elsewhere after the list was loaded is not refunded again.
        Dim stale = Rows(("Success", 60, 0))(0)
        Dim screen = Open()
        ' The screen was loaded with this row as Success; it is failed only in the table.
        Exec("update rechargetable set Status='Failed' where AutoNo=@p0", stale)
        Check(screen, Function(f) f.btnStoFwithOutNotify)
        screen.Close()
        ' The balance is still 1040, so the 60 was not refunded a second time.
        Assert.Equal(1040D, Balance())
    End Sub

    <Fact>
    Public Sub InProcessToFailedNotifiesWithoutRefund()
        Dim no = Rows(("InProcess", 25, 0))(0)
        Click(Function(f) f.btnInProcess)
        Assert.Equal("Failed", Status(no))
        ' The balance is unchanged because an InProcess row going to Failed is not refunded.
        Assert.Equal(1000D, Balance())
        Assert.True(Notified(no))
    End Sub

    <Fact>
    Public Sub InProcessToSuccessChargesTheUserAndTheChannelAndNotifies()
        Dim no = Rows(("InProcess", 25, 0))(0)
        Click(Function(f) f.btnInpToSuccess)
        Assert.Equal("Success", Status(no))
        Assert.Equal(975D, Balance())
        Assert.Equal(4975D, CDec(Scalar("select Balance from channelbalance where ChannelId=@p0", channel)))
        ' 5000 − 25 appears both in channelbalance and, after the change, in the row's
        ' ChannelBalance column.
        Assert.Equal(4975D, CDec(Scalar("select ChannelBalance from rechargetable where AutoNo=@p0", no)))
        Assert.True(Notified(no))
    End Sub

    <Fact>
    Public Sub InProcessToTimeoutChargesWithoutNotice()
        Dim no = Rows(("InProcess", 25, 0))(0)
        Click(Function(f) f.btnInpToTimeout)
        Assert.Equal("Timeout", Status(no))
        Assert.Equal(975D, Balance())
        Assert.False(Notified(no))
    End Sub

    <Fact>
    Public Sub ResendPutsTimeoutsAndResendFailPutsFailuresBackToPendingCountingThem()
        Dim numbers = Rows(("Timeout", 10, 0), ("Failed", 20, 0), ("Success", 30, 0))
        Click(Function(f) f.btnReProcess)
        ' ReProcess moves only the Timeout row; ResendFail then moves only the Failed one.
        Assert.Equal({"Pending", "Failed", "Success"}, numbers.Select(AddressOf Status).ToArray())
        Click(Function(f) f.btnResendFail)
        Assert.Equal({"Pending", "Pending", "Success"}, numbers.Select(AddressOf Status).ToArray())
        ' Each row that was put back to Pending counts one reprocess; the Success row counts none.
        Assert.Equal({1L, 1L, 0L}, numbers.Select(Function(n) CLng(Scalar("select ReProcess_Count from rechargetable where AutoNo=@p0", n))).ToArray())
    End Sub

    <Fact>
    Public Sub AutoCorrection2DecidesTheTimeoutsFromTheSimBalance()
        ' Sim balance 1000 before; 50 and 20 were sent as Timeouts; the last Success (10) leaves 970: only the 20 went through.
        Dim numbers = Rows(("Success", 5, 1000), ("Timeout", 50, 0), ("Timeout", 20, 0), ("Success", 10, 970))
        Click(Function(f) f.btnAuto4)
        Assert.Equal({"Success", "Failed", "Success", "Success"}, numbers.Select(AddressOf Status).ToArray())
        ' 1000 + 50: the failed Timeout is refunded, and the 20 judged Success was already
        ' charged.
        Assert.Equal(1050D, Balance())
    End Sub

    <Fact>
    Public Sub AllPagesThroughTheChannelsRowsByLimitCount()
        Dim numbers = Rows(("Success", 10, 0), ("Success", 11, 0), ("Success", 12, 0))
        ' LimitCount is a global page size, so it is restored in Finally for the other tests.
        LimitCount = 2
        Try
            Dim screen = Open()
            screen.alltool.PerformClick()
            ' The first page holds the newest two rows by AutoNo; the next page holds the oldest.
            Assert.Equal({numbers(1), numbers(2)}, Listed(screen))
            screen.cmdnext.PerformClick()
            Assert.Equal({numbers(0)}, Listed(screen))
            screen.cmdfirst.PerformClick()
            Assert.Equal({numbers(1), numbers(2)}, Listed(screen))
            screen.Close()
        Finally
            LimitCount = 100
        End Try
    End Sub

    <Fact>
    Public Sub AutoCorrections1And3And4ScanTheDayAndReport()
        Dim numbers = Rows(("Success", 5, 1000), ("Timeout", 30, 0), ("Success", 10, 960))
        Click(Function(f) f.btnSyn)
        ' 1000 − 30 − 10 = 960 matches the final sim balance, so the Timeout 30 is judged to have
        ' gone through.
        Assert.Equal({"Success", "Success", "Success"}, numbers.Select(AddressOf Status).ToArray())
        Dim scans As Func(Of frmUpdateTran, Object)() = {Function(f) f.btnAuto5, Function(f) f.btnAuto6}
        For Each button In scans
            ' The queue is cleared so that Last is this click's report.
            Messages.Clear()
            Click(button)
            Assert.StartsWith("Auto Correction done for 0 Slots", Messages.Last())
        Next
        ' With seven rows the scan slides one row at a time, so the Timeout in the second window is
        ' offered; the answer No is counted.
        Dim later = Rows(("Success", 5, 1000), ("Timeout", 30, 0), ("Success", 10, 960), ("Success", 1, 0))
        ' Answer is the reply given to the confirmation prompt. It is set back to Yes in Finally
        ' so that a failing click cannot leave the other tests declining.
        Answer = DialogResult.No
        Try
            Messages.Clear()
            Click(Function(f) f.btnSyn)
        Finally
            Answer = DialogResult.Yes
        End Try
        ' The declined Timeout keeps its status.
        Assert.Equal("Timeout", Status(later(1)))
        Assert.Equal("Auto Correction done for 1 Slots" & vbCrLf & vbCrLf & "Decision Taken on 0 out of 1" & vbCrLf & vbCrLf & "Decision Not Taken on 1 out of 1", Messages.Last())
        ' Auto Corrections 3 and 4 also scan the window that ends one row before the newest, and a
        ' split of its timeouts that the operator declines is no decision taken.
        For Each scan In {(Button:=scans(0), Timeouts:={50, 20, 30}), (Button:=scans(1), Timeouts:={50, 20, 30, 40})}
            ' These rows join the same channel as the rows above.
            Rows(("Success", 5, 1000))
            For Each amount In scan.Timeouts
                Rows(("Timeout", amount, 0))
            Next
            Rows(("Success", 10, 970), ("Success", 1, 0))
            Answer = DialogResult.No
            Try
                Messages.Clear()
                Click(scan.Button)
            Finally
                Answer = DialogResult.Yes
            End Try
            Assert.Equal("Auto Correction done for 1 Slots" & vbCrLf & vbCrLf & "Decision Taken on 0 out of 1" & vbCrLf & vbCrLf & "Decision Not Taken on 0 out of 1", Messages.Last())
        Next
    End Sub

    <Fact>
    Public Sub MatchValueFindsWhichAmountsMakeTheSumOrSaysFalse()
        Dim t As New TestClass
        ' The amounts between the first and last entries are 50, 20 and 30. For 80, 50 + 30 is the
        ' sum, so 50 and 30 are S and 20 is F. No subset makes 45, so the result is the single
        ' value False.
        Assert.Equal({"S", "F", "S"}, t.MatchValue({"x", "50", "20", "30", "y"}, 3, 80))
        Assert.Equal({"False"}, t.MatchValue({"x", "50", "20", "30", "y"}, 3, 45))
    End Sub
End Class
