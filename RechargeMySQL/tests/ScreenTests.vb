''' <summary>The screens that existing buttons open: Credit/Debit detail, the credit-debit tally and the R-offer message setting.</summary>
Public Class ScreenTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so TestDb.Start runs before every
    ''' test in this file.
    ''' </summary>
    Public Sub New()
        TestDb.Start()
    End Sub

    ''' <summary>frmUserSearch with one user checked, then one of its buttons.</summary>
    Private Shared Sub FromUserSearch(ByVal user As String, ByVal click As Action(Of frmUserSearch))
        ' Opens the search screen, ticks the row whose second column holds the user name, runs the
        ' given button and closes the search. First throws if the user is not listed, so the user
        ' must already exist. The screen that the button opens is read afterwards through its
        ' global form object, which stays open after the search closes.
        Dim search As New frmUserSearch
        search.Show()
        search.lsvinbox.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = user).Checked = True
        click(search)
        search.Close()
    End Sub

    <Fact>
    Public Sub CreditOfTheCheckedUserListsItsCreditRows()
        ' The user starts with a zero balance, so the single credit of 70 is the only credit row.
        ' Single fails if the screen lists any other row.
        AddUser("crview", "9122222222", "admin", 0)
        ObjFunction.CreditWithBalance("crview", "Balance", "admin", 70, "top up", 0)
        FromUserSearch("crview", Sub(s) s.credittool.PerformClick())
        Dim rows As DataTable = ObjCredit.dgvDetail.DataSource
        Assert.Equal(70D, CDec(rows.Rows.Cast(Of DataRow)().Single()("Amount")))
        Assert.Equal("", sqlWelmevia)
        ObjCredit.Close()
    End Sub

    <Fact>
    Public Sub DebitOfTheCheckedUserListsItsDebitRows()
        ' The user starts at 100, and the debit of 25 must appear as the only debit row, with
        ' Amount 25.
        AddUser("drview", "9122222223", "admin", 100)
        ObjFunction.DebitWithBalance("drview", "Recharge", "admin", 25, "recharge", 0)
        FromUserSearch("drview", Sub(s) s.debittool.PerformClick())
        Dim rows As DataTable = ObjDebit.dgvDetail.DataSource
        Assert.Equal(25D, CDec(rows.Rows.Cast(Of DataRow)().Single()("Amount")))
        ObjDebit.Close()
    End Sub

    <Fact>
    Public Sub ResetPinOfTheCheckedUserStoresANewPinAndSendsItThroughTheGateway()
        AddUser("pinuser", "9122222224", "admin", 0)
        Using gateway As New TestHttpServer
            ' The gateway template carries the <mobileno> and <message> placeholders. Pointing it
            ' at the local server lets the test read the filled request, and the assertion expects
            ' the message text to stay unencoded in the path.
            InternetUrl4rmSettting = gateway.Url & "send?to=<mobileno>&text=<message>"
            FromUserSearch("pinuser", Sub(s) s.resettool.PerformClick())
            ' The new pin must differ from the default 1234 and match the copy in
            ' UserDetailDictionary, which is keyed by mobile number. It must also be the pin sent
            ' in the gateway message.
            Dim pin As String = CStr(Scalar("select Pin from userinfo where UName='pinuser'"))
            Assert.NotEqual("1234", pin)
            Assert.Equal(pin, UserDetailDictionary("9122222224").Pinn)
            Assert.Contains("/send?to=9122222224&text=Your Pin has been change due to security reason and your new Pin is : " & pin & ".", gateway.Requests)
        End Using
    End Sub

    <Fact>
    Public Sub UserSearchFindsByNameResetsEveryPinAndOpensTheCheckedUsersDailyStatement()
        AddUser("dailyuser", "9122222226", "admin", 0)
        ObjFunction.CreditWithBalance("dailyuser", "Balance", "admin", 45, "top up", 0)
        Dim search As New frmUserSearch
        search.Show()
        ' The first search runs with an empty name and must list every user in userinfo. The
        ' second search, with the name typed, narrows the list to this user alone.
        search.serachtool.PerformClick()
        search.cmdsearch.PerformClick()
        Assert.Equal(CInt(Scalar("select count(*) from userinfo")), search.lsvinbox.Items.Count)
        search.serachtool.PerformClick()
        search.txtuname.Text = "dailyuser"
        search.cmdsearch.PerformClick()
        Assert.Equal({"dailyuser"}, search.lsvinbox.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray())
        Using gateway As New TestHttpServer
            InternetUrl4rmSettting = gateway.Url & "send?to=<mobileno>&text=<message>"
            ' Reset-all must leave no user on the default pin and send one message per user, so
            ' the request count equals the user count.
            search.resetAlltool.PerformClick()
            Assert.Equal(0L, CLng(Scalar("select count(*) from userinfo where Pin='1234'")))
            Assert.Equal(CInt(Scalar("select count(*) from userinfo")), gateway.Requests.Where(Function(r) r.Contains("your new Pin is")).Count())
        End Using
        ' After the name search this user is the only row, so index 0 is the row checked for the
        ' daily statement. That statement's single row must hold the credit of 45 in one of its
        ' columns.
        search.lsvinbox.Items(0).Checked = True
        search.btndaily.PerformClick()
        Assert.Equal("", sqlWelmevia)
        Dim day As ListViewItem = ObjDailyStatement.lsvinbox.Items.Cast(Of ListViewItem)().Single()
        Assert.Contains(day.SubItems.Cast(Of ListViewItem.ListViewSubItem)(), Function(c) Val(c.Text) = 45)
        ObjDailyStatement.Close()
        search.Close()
    End Sub

    <Fact>
    Public Sub StatementOfTheCheckedUserListsItsLedger()
        AddUser("stmtuser", "9122222225", "admin", 0)
        ObjFunction.CreditWithBalance("stmtuser", "Balance", "admin", 60, "top up", 0)
        FromUserSearch("stmtuser", Sub(s) s.statemttool.PerformClick())
        Assert.Equal("", sqlWelmevia)
        Assert.True(ObjStatement.Visible)
        ' The grid may format the amount with or without decimals, so either form of 60 is
        ' accepted.
        Assert.Contains(ObjStatement.lsvinbox.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(c) c.Text = "60.00" OrElse c.Text = "60"))
        ObjStatement.Close()
    End Sub

    <Fact>
    Public Sub TheTallyOfACheckedDayShowsTransfersBesideTheirCreditAndDebitRows()
        ' The positional crdrdetail row, dated now, pairs with the credit of 80 made on the next
        ' line for the same user. Because both fall on today, the from and to dates are both set
        ' to today.
        Exec("insert into crdrdetail values (9201, 'tally1', 'Cash', 'Balance', 80, 'tally1', 'admin', 0, 80, 500, 420, 'Manually', '127.0.0.1', now(), '*', '*', '*')")
        ObjFunction.CreditWithBalance("tally1", "Balance", "admin", 80, "transfer", 0)
        Dim check As New frmPaymentCrossCheck
        check.Show()
        check.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        check.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        check.cmdsearch.PerformClick()
        ' Every credit row listed for today is checked before the tally button is clicked. The
        ' assertions then expect CrDrDate to be today and the tally's transfer and credit grids to
        ' contain the user.
        For Each item As ListViewItem In check.lsvCr.Items
            item.Checked = True
        Next
        check.btnChkCr.PerformClick()
        Assert.Equal(Now.ToString("yyyy-MM-dd"), CStr(CrDrDate))
        Assert.StartsWith("Transfers : ", ObjTallyCrDr.lblTransfer.Text)
        Assert.Contains(CType(ObjTallyCrDr.dgvTransfer.DataSource, DataTable).Rows.Cast(Of DataRow)(), Function(r) CStr(r("UserName")) = "tally1")
        Assert.Contains(CType(ObjTallyCrDr.dgvCredit.DataSource, DataTable).Rows.Cast(Of DataRow)(), Function(r) CStr(r("UserName")) = "tally1" AndAlso CDec(r("Amount")) = 80)
        ObjTallyCrDr.Close()
        check.Close()
    End Sub

    <Fact>
    Public Sub AnROfferSettingSavedOnItsScreenLetsTheCalculationFindTheServicesMessages()
        ' insert ignore keeps the service row when the test is rerun. Of the two received
        ' messages, only the one from sender ROFFER matches the setting saved below, so the
        ' calculation must find exactly one row.
        Exec("insert ignore into GlobalService values ('roffer', 'RO', 0, 0, 0, 0, 0)")
        Exec("insert into received values (9301, 'ROFFER', 'Offer applied Rs 249 for 9855555555', now(), 'Channel1', false), (9302, 'OTHER', 'Offer applied Rs 99 for 9855555556', now(), 'Channel1', false)")
        Dim setting As New frmR_Offer_Message_Setting
        setting.Show()
        setting.cmbService.Text = "roffer"
        setting.txtPhrase.Text = "Offer applied"
        setting.txtGrammar.Text = "Offer applied Rs <amt> for <mobileno>"
        setting.txtSenderId.Text = "ROFFER"
        setting.btnSave.PerformClick()
        setting.Close()
        Assert.True(Offer_Commission_Dictionary.ContainsKey("roffer"))

        Dim calculation As New frmR_Offer_Calculation
        calculation.Show()
        calculation.cmbservice.SelectedItem = "roffer"
        calculation.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        calculation.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        calculation.cmdsearch.PerformClick()
        Assert.Equal(1, calculation.dgOffer.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
        ' The grammar's <amt> placeholder takes 249 out of the matched message and puts it in the
        ' third cell.
        Assert.Equal("249", calculation.dgOffer.Rows(0).Cells(2).Value.ToString.Trim)
        ' Export writes to the path held in FileToChoose. A new GUID in the temp file name keeps
        ' separate runs from sharing a file.
        FileToChoose = IO.Path.Combine(IO.Path.GetTempPath(), "roffer" & Guid.NewGuid().ToString("N") & ".csv")
        calculation.exporttool.PerformClick()
        Assert.Contains(IO.File.ReadAllLines(FileToChoose), Function(l) l.Contains("Offer applied Rs 249 for 9855555555"))
        ' btnSwitch must open the message setting screen through ObjROffer_MessageSetting.
        calculation.btnSwitch.PerformClick()
        Assert.True(ObjROffer_MessageSetting.Visible)
        ObjROffer_MessageSetting.Close()
        calculation.Close()
    End Sub
End Class
