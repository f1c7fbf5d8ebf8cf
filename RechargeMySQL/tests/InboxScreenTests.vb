''' <summary>The inbox and broadcast screens of the recharge menu.</summary>
Public Class InboxScreenTests
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub SendSmsToUserBroadcastsThroughTheGatewayToEveryActiveUser()
        AddUser("activeone", "9133333331", "admin")
        AddUser("inactiveone", "9133333332", "admin")
        ' The inactive user must get no request, so the broadcast covers only users with IsActive
        ' true.
        Exec("update userinfo set IsActive=False where UName='inactiveone'")
        Using gateway As New TestHttpServer With {.Reply = "queued"}
            ' The gateway template's <mobileno> and <message> are filled in per user. The recorded
            ' path shows the text as typed, space included.
            InternetUrl4rmSettting = gateway.Url & "send?to=<mobileno>&text=<message>"
            Dim screen As New frmSendSmsToUser
            screen.Show()
            screen.txtsmssend.Text = "Rates revised"
            screen.btnSend.PerformClick()
            Dim sent As String() = gateway.Requests.ToArray()
            Assert.Contains("/send?to=9133333331&text=Rates revised", sent)
            Assert.DoesNotContain("/send?to=9133333332&text=Rates revised", sent)
            ' The expected count comes from the table itself, since other tests add active users
            ' too. The message has two spaces after "to" and repeats the same number twice.
            Dim active As Long = CLng(Scalar("select count(*) from userinfo where IsActive=True"))
            Assert.Equal("Message send to  " & active & " contacts out of " & active, Messages.Last())
            screen.Close()
        End Using
    End Sub

    <Fact>
    Public Sub InboxRechargeListsSearchesMarksReadAndDeletes()
        ' Two unread rows stamped now() on Channel1, so the screen's default listing should
        ' include both.
        Exec("insert into received values (1601, 'BSNL', 'Recharge 9866000001 done', now(), 'Channel1', false), (1602, 'BSNL', 'Balance low', now(), 'Channel1', false)")
        Dim screen As New frmInboxRecharge
        screen.Show()
        ' Ticks the column-0 checkbox only on the row whose AutoNo (column 1) matches and unticks
        ' every other row. That way each toolbar action touches a single row.
        Dim check = Sub(autoNo As String)
                        For Each row As DataGridViewRow In screen.dgvInbox.Rows
                            row.Cells(0).Value = CStr(row.Cells(1).Value) = autoNo
                        Next
                    End Sub
        Assert.Contains("1601", screen.dgvInbox.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
        check("1601")
        ' Only 1601 is ticked, so only it turns read and 1602 stays unread.
        screen.markreadtool.PerformClick()
        Assert.True(CBool(Scalar("select ReadMsg from received where AutoNo=1601")))
        Assert.False(CBool(Scalar("select ReadMsg from received where AutoNo=1602")))
        check("1602")
        ' The delete acts on the ticked row alone, removing 1602 and leaving 1601.
        screen.deletetool.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from received where AutoNo=1602")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from received where AutoNo=1601")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub InboxRechargeSearchesByDateAndMobileAndCountsPerSender()
        Exec("insert into received values (1611, 'SENDERA', 'Recharge done one', now(), 'Channel1', false), (1612, 'SENDERA', 'Recharge done two', now(), 'Channel1', false), (1613, 'SENDERB', 'Other', now(), 'Channel1', false)")
        Dim screen As New frmInboxRecharge
        screen.Show()
        screen.serachtool.PerformClick()
        ' The search checks run in order: with nothing filled it asks for details, and with a
        ' mobile but no dates it asks for dates.
        screen.cmdsearch.PerformClick()
        Assert.Equal("Enter Details for Proper Search.", Messages.Last())
        screen.txtmobile.Text = "SENDERA"
        screen.cmdsearch.PerformClick()
        Assert.Equal("Enter Details Proper Date for Search.", Messages.Last())
        screen.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        screen.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        screen.cmdsearch.PerformClick()
        ' The AutoNos are sorted because the grid's order is not what is being checked, only that
        ' both SENDERA rows today are found and SENDERB's is not.
        Dim found = screen.dgvInbox.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(1).Value IsNot Nothing).Select(Function(r) CStr(r.Cells(1).Value)).OrderBy(Function(n) n).ToArray()
        Assert.Equal({"1611", "1612"}, found)
        screen.counttool.PerformClick()
        ' The count list has an item per sender. SENDERA's second column should read 2, one for
        ' each of its rows.
        Dim counted = screen.lsvcount.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "SENDERA")
        Assert.Equal("2", counted.SubItems(1).Text)
        ' At one row a page the count and the second page keep the mobile filter.
        Dim limit As Integer = LimitCount
        LimitCount = 1
        Try
            screen.serachtool.PerformClick()
            screen.txtmobile.Text = "SENDERA"
            screen.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
            screen.txtdtto.Text = Now.ToString("yyyy-MM-dd")
            screen.cmdsearch.PerformClick()
            screen.cmdnext.PerformClick()
            Assert.Equal({"1611"}, screen.dgvInbox.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(1).Value IsNot Nothing).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
            ' With one row a page, the next page still shows a SENDERA row, and the label counts 2
            ' of 2 rather than every row in the table.
            Assert.Equal("2 To & 2", screen.lblrec.Text)
        Finally
            ' The page size is restored in Finally, so later tests are not left with one row a
            ' page.
            LimitCount = limit
        End Try
        screen.Close()
    End Sub
End Class
