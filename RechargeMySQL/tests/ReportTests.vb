''' <summary>Archive and delete screens and the other report screens of the Reports menu.</summary>
Public Class ReportTests
    ''' <summary>
    ''' xUnit makes a fresh instance for each test, so the database start runs before every test
    ''' here too.
    ''' </summary>
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub ArchiveSettingsSavedThenTakeBackupMovesOldInboxRowsToTheArchive()
        ' 1901 is ten days old and 1902 is current. With the 5-day inbox setting saved below, only
        ' 1901 is past the limit and gets archived.
        Exec("insert into received values (1901, 'OLD', 'old message', now() - interval 10 day, 'Channel1', true), (1902, 'NEW', 'new message', now(), 'Channel1', false)")
        Dim screen As New frmArchive_Delete_Db
        screen.Show()
        ' Edit comes first, as a user would click it, before the fields are changed and saved.
        screen.btnEdit.PerformClick()
        screen.rdbInbArchive.Checked = True
        screen.txtInb.Text = "5"
        screen.btnSave.PerformClick()
        ' The days are stored in the archive_data row whose Details is Inbox.
        Assert.Equal(5, CInt(Scalar("select Days from archive_data where Details='Inbox'")))
        screen.btnBackup.PerformClick()
        ' The backup moves the old row: it appears in archived_received with its AutoNo kept and
        ' leaves received, while 1902 stays.
        Assert.Equal(1L, CLng(Scalar("select count(*) from archived_received where AutoNo=1901")))
        Assert.Equal(0L, CLng(Scalar("select count(*) from received where AutoNo=1901")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from received where AutoNo=1902")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub DeleteArchiveSettingsSavedThenOldArchivedInboxRowsAreDeleted()
        ' With a 30-day limit, 1951 at 40 days is deleted and 1952 at 2 days is kept.
        Exec("insert into archived_received values (1951, 'OLD', 'old', now() - interval 40 day, 'Channel1', true), (1952, 'NEWER', 'newer', now() - interval 2 day, 'Channel1', true)")
        Dim screen As New frmDelete_Archive
        screen.Show()
        screen.btnEdit.PerformClick()
        screen.chkInb.Checked = True
        screen.txtInb.Text = "30"
        screen.btnSave.PerformClick()
        ' This screen keeps its limits in archive_delete, which is separate from the archive_data
        ' used for archiving.
        Assert.Equal(30, CInt(Scalar("select Days from archive_delete where Details='Inbox'")))
        screen.btnDelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from archived_received where AutoNo=1951")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from archived_received where AutoNo=1952")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub DeleteDataNeedsTheMasterPasswordThenDeletesTheInboxBeforeTheDateOrEmptiesTheArchivedInbox()
        ' The screen checks the entered password against the MasterPword value set here.
        Application.CommonAppDataRegistry.SetValue("MasterPword", "master4")
        Exec("insert into received values (1911, 'OLD', 'old', now() - interval 20 day, 'Channel1', true), (1912, 'NEW', 'new', now(), 'Channel1', false)")
        Dim screen As New frmDeleteData
        screen.Show()
        screen.txtPword.Text = "wrong"
        screen.btnEnter.PerformClick()
        Assert.Equal("Wrong Password", screen.lblWrong.Text)
        ' After a wrong password the delete button stays disabled.
        Assert.False(screen.btnDelete.Enabled)
        screen.txtPword.Text = "master4"
        screen.btnEnter.PerformClick()
        screen.chkInbox.Checked = True
        ' The cutoff is ten days back, written as yyyy-MM-dd. 1911 at 20 days falls before it and
        ' 1912 from today does not.
        screen.txtdate.Text = Now.AddDays(-10).ToString("yyyy-MM-dd")
        screen.btnDelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from received where AutoNo=1911")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from received where AutoNo=1912")))
        Exec("insert into archived_received values (1913, 'ARCH', 'archived', now(), 'Channel1', true)")
        screen.chkInbox.Checked = True
        ' With the all-archived box ticked, the archive table is emptied whatever its dates. 1912,
        ' dated today, is still in received afterwards.
        screen.chkAllArchived.Checked = True
        screen.btnDelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from archived_received")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from received where AutoNo=1912")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AComplaintGoesBackToPendingOnlyWhenSolvedAndIsDeleted()
        ' This full recharge row 1921 gives the complaints something to point at, and both
        ' complaints below carry 1921 in their second column.
        Exec("insert into rechargetable values (1921, 'Sim', '0', '*', 'bsnl', 'RR', 25, 'Channel1', 'Success', '0', '0', '0', '0', now(), '*', '*', '*', '*', '*', now(), 'admin', '9866666670', 0, 'sms', '127.0.0.1', '*')")
        ' 1921 is Solved and 1922 is already Pending.
        Exec("insert into complaindetail values (1921, 1921, 'Solved', 'not received', 'refunded', 'admin', now(), now()), (1922, 1921, 'Pending', 'again', '-', 'admin', now(), null)")
        Dim screen As New frmComplain
        screen.Show()
        ' Both complaints are ticked, so the pending button meets one Solved record and one
        ' Pending record.
        For Each item As ListViewItem In screen.lsvinbox.Items
            item.Checked = True
        Next
        screen.btnPending.PerformClick()
        Assert.Equal("Pending", CStr(Scalar("select Status from complaindetail where AutoNo=1921")))
        ' 1921 goes back to Pending, while the already pending 1922 brings up this message.
        ' Messages collects what the screen reported.
        Assert.Contains("Only Record with Status Solved can be done to Pending", Messages)
        ' Column 1 holds the complaint's AutoNo, so 1922 is ticked on its own for the delete.
        screen.lsvinbox.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "1922").Checked = True
        screen.deletetool.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from complaindetail where AutoNo=1922")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub ComplaintSearchNeedsADateAndFiltersByTheRechargesService()
        ' Only the columns the search needs are set. Complaint 1923 points at airtel recharge
        ' 1924, and 1925 points at bsnl recharge 1926.
        Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, UserName, RechargeMobileNo, CurTime) values (1924, 'airtel', 'RR', 20, 'Channel1', 'Success', 'admin', '9866666671', '2020-10-10 09:00:00'), (1926, 'bsnl', 'RR', 20, 'Channel1', 'Success', 'admin', '9866666672', '2020-10-10 09:00:00')")
        Exec("insert into complaindetail values (1923, 1924, 'Pending', 'late', '-', 'admin', '2020-10-10 10:00:00', null), (1925, 1926, 'Pending', 'late', '-', 'admin', '2020-10-10 10:00:00', null)")
        Dim screen As New frmComplain
        screen.Show()
        screen.serachtool.PerformClick()
        ' A search with no dates gives the message instead of a list.
        screen.cmdsearch.PerformClick()
        Assert.Equal("Enter Details for Proper Search.", Messages.Last())
        screen.txtdtfrom.Text = "2020-10-10"
        screen.txtdtto.Text = "2020-10-10"
        screen.cmbservice.Text = "airtel"
        screen.cmdsearch.PerformClick()
        ' The service filter goes through the linked recharge, so only 1923 remains.
        Assert.Equal({"1923"}, screen.lsvinbox.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text).ToArray())
        screen.Close()
    End Sub
    <Fact>
    Public Sub CouponStatusesAreSetForTheCheckedCoupons()
        Exec("insert into couponentry values (1931, 'bsnl', 'RR', 10, 'V1', 'S1', 'UnUsed', now(), '', '', '')")
        Dim screen As New frmCouponEntryDetails
        screen.Show()
        ' The lambda ticks coupon 1931 and is run before every button, so each button finds the
        ' coupon ticked whatever the previous click left in the list.
        Dim check = Sub() screen.lsvinbox.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "1931").Checked = True
        check()
        screen.btnUsed.PerformClick()
        Assert.Equal("Used", CStr(Scalar("select Status from couponentry where AutoNo=1931")))
        check()
        screen.btnSuspence.PerformClick()
        ' Only the first three letters of the suspended status are checked.
        Assert.StartsWith("Sus", CStr(Scalar("select Status from couponentry where AutoNo=1931")))
        check()
        screen.btnUnUsed.PerformClick()
        Assert.Equal("UnUsed", CStr(Scalar("select Status from couponentry where AutoNo=1931")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub CouponSearchFiltersByDatesServiceAndStatusAndTheCheckedCouponIsDeleted()
        ' Only 1932 fits every filter: 1933 is UnUsed, 1934 is bsnl, and 1935 is dated 2020-09-11,
        ' after the range that ends on 2020-09-10.
        Exec("insert into couponentry values (1932, 'airtel', 'RR', 10, 'V32', 'S32', 'Used', '2020-09-09 10:00:00', '', '', ''), (1933, 'airtel', 'RR', 10, 'V33', 'S33', 'UnUsed', '2020-09-09 11:00:00', '', '', ''), (1934, 'bsnl', 'RR', 10, 'V34', 'S34', 'Used', '2020-09-09 12:00:00', '', '', ''), (1935, 'airtel', 'RR', 10, 'V35', 'S35', 'Used', '2020-09-11 12:00:00', '', '', '')")
        Dim screen As New frmCouponEntryDetails
        screen.Show()
        screen.serachtool.PerformClick()
        screen.cmdsearch.PerformClick()
        ' As on the complaint screen, a search with no details only shows a message.
        Assert.Equal("Enter Details for Proper Search.", Messages.Last())
        screen.txtdtfrom.Text = "2020-09-09"
        screen.txtdtto.Text = "2020-09-10"
        screen.cmbservice.Text = "airtel"
        screen.cmbStatus.Text = "Used"
        screen.cmdsearch.PerformClick()
        Assert.Equal({"1932"}, screen.lsvinbox.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text).ToArray())
        screen.lsvinbox.Items(0).Checked = True
        screen.deletetool.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from couponentry where AutoNo=1932")))
        ' The delete takes the row out of the list as well as out of the table.
        Assert.Equal(0, screen.lsvinbox.Items.Count)
        screen.serachtool.PerformClick()
        screen.txtdtfrom.Text = "2020-09-09"
        screen.txtdtto.Text = "2020-09-10"
        ' A second search, by voucher number within the same dates, finds the UnUsed coupon 1933.
        screen.txtVno.Text = "V33"
        screen.cmdsearch.PerformClick()
        Assert.Equal({"1933"}, screen.lsvinbox.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text).ToArray())
        screen.Close()
    End Sub
    <Fact>
    Public Sub IncomeSumsTheSuccessfulRechargesOfADealersDownlineWithTheServicesPercentages()
        ' incdealer becomes a Dealer under admin and incuser sits under incdealer, so the recharge
        ' below belongs to the dealer's downline.
        AddUser("incdealer", "9177770001", "admin", 100)
        Exec("update userinfo set TypeName='Dealer' where UName='incdealer'")
        ' The users dictionary is refreshed after the type change that was made directly in the
        ' table.
        ObjFunction.UpdateUsersDict("9177770001", "incdealer")
        AddUser("incuser", "9177770002", "incdealer", 100)
        Exec("insert ignore into GlobalService values ('incomeco', 'IC', 0, 0, 0, 0, 0)")
        ' Earlier incomeco rows are removed so the report reads exactly the rates 2 and 3 inserted
        ' next.
        Exec("delete from incometable where Service='incomeco'")
        Exec("insert into incometable values ('incomeco', 'RR', 2, 3)")
        ' This is a successful 100 recharge by incuser for incomeco RR.
        Exec("insert into rechargetable values (1961, 'Sim', '0', '*', 'incomeco', 'RR', 100, 'Channel1', 'Success', '0', '500', '0', '0', now(), '*', '*', '*', '*', '*', now(), 'incuser', '9866666672', 0, 'sms', '127.0.0.1', '*')")
        Dim screen As New frmIncomeTab
        screen.Show()
        screen.cmbWalkInUName.SelectedItem = "incdealer"
        screen.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        screen.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        screen.btnSrch.PerformClick()
        Dim row As DataGridViewRow = screen.dgIncomeTab.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = "incomeco")
        ' Columns 1 to 4 are the type, the amount and the two percentage sums, so 2% and 3% of 100
        ' give 2.00 and 3.00.
        Assert.Equal({"RR", "100", "2.00", "3.00"}, Enumerable.Range(1, 4).Select(Function(c) CStr(row.Cells(c).Value)).ToArray())
        screen.Close()
    End Sub

    <Fact>
    Public Sub AnIncomeRowAndAPurchaseSettingAreAddedOnTheirScreens()
        Exec("insert ignore into GlobalService values ('incomeco', 'IC', 0, 0, 0, 0, 0)")
        ' The rows are cleared so the Sell read below comes from the row this add creates.
        Exec("delete from incometable where Service='incomeco'")
        Dim income As New frmIncomeTabEntry
        income.Show()
        income.cmdadd.PerformClick()
        ' The service combo is set by its value rather than its text.
        income.cmbsimapp.SelectedValue = "incomeco"
        income.cmbapptype.Text = "RR"
        ' These fields are found by name, searching nested containers too. The text 3 is read back
        ' as the decimal Sell.
        income.Controls.Find("txtpurchase", True).Single().Text = "2.5"
        income.Controls.Find("txtsell", True).Single().Text = "3"
        income.cmdsave.PerformClick()
        Assert.Equal(3D, CDec(Scalar("select Sell from incometable where Service='incomeco' and AppType='RR'")))
        income.Close()

        Dim purchase As New frmPurchaseSettings
        purchase.Show()
        purchase.cmdadd.PerformClick()
        purchase.txtOperator.Text = "9800000001"
        purchase.txtKeyword.Text = "Stock added"
        purchase.cmdsave.PerformClick()
        ' The keyword is read back by the operator number it was saved under.
        Assert.Equal("Stock added", CStr(Scalar("select Keyword from purchasesettings where MobileNo='9800000001'")))
        purchase.Close()
    End Sub
    <Fact>
    Public Sub APurchaseSettingIsRefusedTwiceThenEditedAndDeleted()
        Exec("delete from purchasesettings where MobileNo='9800000051'")
        ' The number already has the keyword OLD before the screen opens.
        Exec("insert into purchasesettings values ('9800000051', 'OLD')")
        Dim purchase As New frmPurchaseSettings
        purchase.Show()
        purchase.cmdadd.PerformClick()
        purchase.txtOperator.Text = "9800000051"
        purchase.txtKeyword.Text = "NEW"
        ' Adding the same number again is refused.
        purchase.cmdsave.PerformClick()
        Assert.Equal("Record Already Exist.", Messages.Last())
        ' group_concat would list both keywords if a second row had been added, but only OLD is
        ' there.
        Assert.Equal("OLD", CStr(Scalar("select group_concat(Keyword) from purchasesettings where MobileNo='9800000051'")))
        ' After cancel, typing the number picks the record that edit then changes.
        purchase.cmdcancel.PerformClick()
        purchase.txtOperator.Text = "9800000051"
        purchase.cmdedit.PerformClick()
        purchase.txtKeyword.Text = "NEW"
        purchase.cmdsave.PerformClick()
        Assert.Equal("NEW", CStr(Scalar("select group_concat(Keyword) from purchasesettings where MobileNo='9800000051'")))
        purchase.txtOperator.Text = "9800000051"
        purchase.txtKeyword.Text = "NEW"
        purchase.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from purchasesettings where MobileNo='9800000051'")))
        purchase.Close()
    End Sub
    <Fact>
    Public Sub PurchaseReportTakesTheKeywordFromSettingsAndListsOnlyThatNumbersMatchingMessages()
        ' All settings are cleared so STOCK is the only keyword.
        Exec("delete from purchasesettings")
        Exec("insert into purchasesettings values ('9800000061', 'STOCK')")
        ' 1961 has the number and the keyword, 1962 has the number without the keyword, and 1963
        ' has the keyword from another number, so only 1961 should be listed.
        Exec("insert into received values (1961, '9800000061', 'STOCK 500 added', now(), 'Channel1', false), (1962, '9800000061', 'hello', now(), 'Channel1', false), (1963, '9700000063', 'STOCK 9', now(), 'Channel1', false)")
        Dim screen As New frmPurchaseReport
        screen.Show()
        screen.serachtool.PerformClick()
        screen.cmbOperator.Text = "9800000061"
        ' Raise fires the combo's OnLeave as leaving the field would, and the screen then fills in
        ' that number's keyword.
        Raise(screen.cmbOperator, "OnLeave")
        Assert.Equal("STOCK", screen.txtKeyword.Text)
        ' An empty from date gives the message rather than a search.
        screen.txtdtfrom.Text = ""
        screen.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        screen.cmdsearch.PerformClick()
        Assert.Equal("Enter Proper Date for Search.", Messages.Last())
        screen.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        screen.cmdsearch.PerformClick()
        Assert.Equal({"1961"}, screen.lsvinbox.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text).ToArray())
        ' A fresh temp name is used each run so no earlier export is read. The test then opens the
        ' file the export wrote at this path.
        FileToChoose = IO.Path.Combine(IO.Path.GetTempPath(), "purchase" & Guid.NewGuid().ToString("N") & ".xlsx")
        screen.exporttool.PerformClick()
        Using stream As New IO.FileStream(FileToChoose, IO.FileMode.Open, IO.FileAccess.Read)
            ' Row 0 is the header, and the first cell of row 1 holds the operator number of 1961.
            Assert.Equal("9800000061", NPOI.SS.UserModel.WorkbookFactory.Create(stream).GetSheetAt(0).GetRow(1).GetCell(0).StringCellValue)
        End Using
        screen.Close()
    End Sub
    ''' <summary>
    ''' Drops each item's first column and joins the rest with single spaces, so a whole row is
    ''' compared as one string such as "UsageA 0 0 0 100 30".
    ''' </summary>
    Private Shared Function Rows(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(item) String.Join(" ", item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(cell) cell.Text))).ToArray()
    End Function

    <Fact>
    Public Sub DailyUsageNeedsBothDatesThenSumsOneUsersAmountsPerChannelAndStatus()
        ' Each array fills @p0 to @p4. 1974 belongs to other7 and must be left out by the user
        ' filter.
        For Each row As Object() In {New Object() {1971, 100, "UsageA", "Success", "usage7"}, New Object() {1972, 30, "UsageA", "Failed", "usage7"}, New Object() {1973, 50, "UsageB", "Success", "usage7"}, New Object() {1974, 999, "UsageA", "Success", "other7"}}
            Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, UserName, CurTime) values (@p0, 'bsnl', 'RR', @p1, @p2, @p3, @p4, '2020-03-03 10:00:00')", row)
        Next
        Dim screen As New frmDailyUsage
        screen.Show()
        screen.serachtool.PerformClick()
        ' Without dates the search stops at this message.
        screen.cmdsearch.PerformClick()
        Assert.Equal("Enter Date to Search.", Messages.Last())
        screen.txtdtfrom.Text = "2020-03-03"
        screen.txtdtto.Text = "2020-03-03"
        screen.txtuname.Text = "usage7"
        screen.cmdsearch.PerformClick()
        ' For each channel the last two figures are the Success and Failed sums: UsageA has 100
        ' and 30, and UsageB has 50 and 0.
        Assert.Equal({"UsageA 0 0 0 100 30", "UsageB 0 0 0 50 0"}, Rows(screen.lsvinbox))
        ' The tally adds the channels together: 100 + 50 = 150 successful and 30 failed.
        Assert.Equal({"0 0 0 150 30"}, Rows(screen.lsvtally))
        screen.Close()
    End Sub

    <Fact>
    Public Sub SimTallyTakesOpeningAndClosingFromTheDaysFirstAndLastSuccessShowsTheDifferenceAndExportsIt()
        ' TallyA has a 50 Success leaving SimBalance 950, a 20 Failed at 930, and a 100 Success
        ' leaving 800.
        For Each row As Object() In {New Object() {1981, 50, "Success", "950"}, New Object() {1982, 20, "Failed", "930"}, New Object() {1983, 100, "Success", "800"}}
            Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, SimBalance, UserName, CurTime) values (@p0, 'bsnl', 'RR', @p1, 'TallyA', @p2, @p3, 'tally7', '2020-04-04 10:00:00')", row)
        Next
        Dim screen As New frmSimTally
        screen.Show()
        Search(screen, "2020-04-04", "2020-04-04")
        Dim item As ListViewItem = screen.lsvinbox.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "TallyA")
        ' Opening 1000 is the first success's balance 950 plus its 50, and closing 800 is the last
        ' success's balance. Then 1000 - 800 = 200, the successes sum to 50 + 100 = 150, and the
        ' last figure is 200 - 150 = 50.
        Assert.Equal("TallyA 2020-04-04 1000 800 200 150 50", Rows(screen.lsvinbox)(item.Index))
        ' Column 7, the 50 left over, is drawn in blue.
        Assert.Equal(Drawing.Color.Blue, item.SubItems(7).ForeColor)
        FileToChoose = IO.Path.Combine(IO.Path.GetTempPath(), "simtally" & Guid.NewGuid().ToString("N") & ".xls")
        screen.exporttool.PerformClick()
        Using stream As New IO.FileStream(FileToChoose, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sheet As NPOI.SS.UserModel.ISheet = NPOI.SS.UserModel.WorkbookFactory.Create(stream).GetSheetAt(0)
            ' Row 0 is the header, so the TallyA row is searched for among rows 1 to LastRowNum.
            Dim row As NPOI.SS.UserModel.IRow = Enumerable.Range(1, sheet.LastRowNum).Select(Function(r) sheet.GetRow(r)).Single(Function(r) r.GetCell(0).StringCellValue = "TallyA")
            ' Cells 2 to 6 hold the same five figures, stored as numbers.
            Assert.Equal({1000.0, 800, 200, 150, 50}, Enumerable.Range(2, 5).Select(Function(c) row.GetCell(c).NumericCellValue).ToArray())
        End Using
        screen.Close()
    End Sub
    <Fact>
    Public Sub StatementFindsTheUserByMobileAndTotalsCreditsAndDebitsInTheLiveThenTheArchivedTables()
        ' stm7 has credits of 100 and 40 and a debit of 25 in the live tables, plus a 70 credit
        ' that exists only in the archive.
        AddUser("stm7", "9800000071", "admin")
        Exec("insert into creditdetail (AutoNo, UserName, PaymentType, CreditType, Amount, RechargeId, CreatedDate) values (1991, 'stm7', 'Cash', 'Balance', 100, 0, '2020-05-05 09:00:00'), (1992, 'stm7', 'Cash', 'Balance', 40, 0, '2020-05-05 11:00:00')")
        Exec("insert into debitdetail (AutoNo, UserName, PaymentType, DebitType, Amount, RechargeId, CreatedDate) values (1993, 'stm7', 'Cash', 'Recharge', 25, 0, '2020-05-05 10:00:00')")
        Exec("insert into archived_creditdetail (AutoNo, UserName, PaymentType, CreditType, Amount, RechargeId, CreatedDate) values (1994, 'stm7', 'Cash', 'Balance', 70, 0, '2020-05-05 08:00:00')")
        Dim screen As New frmStatement
        screen.Show()
        ' The first pass reads the live tables. btnSwitch at the end of each pass moves the screen
        ' to the archived tables for the second pass.
        For Each archived As Boolean In {False, True}
            screen.serachtool.PerformClick()
            screen.txtmobile.Text = "9800000071"
            ' Leaving the mobile field fills in the user name found for that number.
            Raise(screen.txtmobile, "OnLeave")
            Assert.Equal("stm7", screen.txtuname.Text)
            screen.txtdtfrom.Text = "2020-05-05"
            screen.txtdtto.Text = "2020-05-05"
            screen.cmdsearch.PerformClick()
            ' The live pass shows three entries, credits of 100 + 40 = 140.00 and debits of 25.00.
            ' The archived pass shows the single 70.00 credit and an empty debit label.
            Assert.Equal(If(archived, 1, 3), screen.lsvinbox.Items.Count)
            Assert.Equal(If(archived, "70.00", "140.00"), screen.lblCr.Text)
            Assert.Equal(If(archived, "", "25.00"), screen.lblDr1.Text)
            screen.btnSwitch.PerformClick()
        Next
        screen.Close()
    End Sub
    <Fact>
    Public Sub DailyStatementShowsTheChosenUsersDayMarksADayWhoseClosingDoesNotAddUpAndSwitchesToTheArchive()
        ' dst7's credit comes one second before its debit, so the day opens at 100 and closes at
        ' 70. dst8 records 60 after a 30 debit from 100, which does not add up.
        Exec("insert into creditdetail (AutoNo, UserName, PaymentType, CreditType, Amount, CurrentBalance, RechargeId, CreatedDate) values (2001, 'dst7', 'Cash', 'Balance', 100, 100, 0, now() - interval 1 second), (2003, 'dst8', 'Cash', 'Balance', 100, 100, 0, '2020-06-06 09:00:00')")
        Exec("insert into debitdetail (AutoNo, UserName, PaymentType, DebitType, Amount, CurrentBalance, RechargeId, CreatedDate) values (2002, 'dst7', 'Cash', 'Recharge', 30, 70, 0, now()), (2004, 'dst8', 'Cash', 'Recharge', 30, 60, 0, '2020-06-06 10:00:00')")
        ' Setting sqlWelmevia before opening makes the screen show dst7's day, and the screen
        ' clears it once it has been used.
        sqlWelmevia = "dst7"
        Dim screen As New frmDailyStatement
        screen.Show()
        Assert.Equal("", sqlWelmevia)
        Dim day As ListViewItem = screen.lsvinbox.Items.Cast(Of ListViewItem)().Single()
        ' Subitems 2 to 4 read 0.00, 30.00 and 100.00. Subitem 10 is the recorded closing of 70.00
        ' and subitem 11 is the computed 70 = 100 - 30; they agree, so the row is not Firebrick.
        Assert.Equal({"0.00", "30.00", "100.00", "70.00", "70"}, {day.SubItems(2).Text, day.SubItems(3).Text, day.SubItems(4).Text, day.SubItems(10).Text, day.SubItems(11).Text})
        Assert.NotEqual(Drawing.Color.Firebrick, day.BackColor)
        Search(screen, "2020-06-06", "2020-06-06", "dst8")
        day = screen.lsvinbox.Items.Cast(Of ListViewItem)().Single()
        ' For dst8 the recorded 60.00 differs from the computed 100 - 30 = 70, so the day is
        ' marked Firebrick.
        Assert.Equal({"60.00", "70"}, {day.SubItems(10).Text, day.SubItems(11).Text})
        Assert.Equal(Drawing.Color.Firebrick, day.BackColor)
        ' This debit exists only in the archived table.
        Exec("insert into archived_debitdetail (AutoNo, UserName, PaymentType, DebitType, Amount, CurrentBalance, RechargeId, CreatedDate) values (2005, 'dst8', 'Cash', 'Recharge', 5, 55, 0, '2020-06-06 11:00:00')")
        screen.btnSwitch.PerformClick()
        Search(screen, "2020-06-06", "2020-06-06", "dst8")
        ' After the switch, the same day shows only the archived 5.00 debit.
        Assert.Equal("5.00", screen.lsvinbox.Items.Cast(Of ListViewItem)().Single().SubItems(3).Text)
        screen.Close()
    End Sub
    <Fact>
    Public Sub DailyStatementClosingSetsTheStatementsRechargesAgainstTheChannelsSuccessesOfTheSameDays()
        ' Debit 2011 of 80 leaves a balance of 20 and is linked to recharge 2012.
        Exec("insert into debitdetail (AutoNo, UserName, PaymentType, DebitType, Amount, CurrentBalance, RechargeId, CreatedDate) values (2011, 'cls7', 'Cash', 'Recharge', 80, 20, 2012, '2020-07-07 10:00:00')")
        ' ClsA gets 80 and 20 on 2020-07-07 and 30 on 2020-07-08, all Success.
        For Each row As Object() In {New Object() {2012, 80, "2020-07-07"}, New Object() {2013, 20, "2020-07-07"}, New Object() {2014, 30, "2020-07-08"}}
            Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, UserName, CurTime) values (@p0, 'bsnl', 'RR', @p1, 'ClsA', 'Success', 'cls7', @p2)", row)
        Next
        Dim screen As New frmDailyStmntClosing
        screen.Show()
        screen.serachtool.PerformClick()
        screen.cmdsearch.PerformClick()
        Assert.Equal("Enter Date to Search.", Messages.Last())
        screen.txtdtfrom.Text = "2020-07-07"
        ' This screen needs only the from date.
        screen.cmdsearch.PerformClick()
        ' The day opens at 100.00, which is the closing 20 plus the 80 debit, and closes at 20.00.
        Assert.Contains("2020-07-07 100.00 80.00 0.00 0.00 0.00 0.00 0.00 0.00 20.00", Rows(screen.lsvinbox))
        ' The channels' usage covers the same days as the statement, so the 2020-07-08 recharge counts.
        Assert.Equal({"ClsA 0 0 0 130 0"}, Rows(screen.lsvDU).Where(Function(row) row.StartsWith("ClsA ")).ToArray())
        Dim tally As ListViewItem = screen.lsvtally.Items(0)
        ' The expected balance is tally subitem 1, less subitem 6, less every success in
        ' rechargetable from 2020-07-07 to today across all channels. Assigning it to an Integer
        ' rounds it.
        Dim difference As Integer = CDec(tally.SubItems(1).Text) - CDec(tally.SubItems(6).Text) - CDec(Scalar("select sum(Amount) from rechargetable where Status='Success' and date(CurTime) between '2020-07-07' and curdate()"))
        Assert.Equal(difference.ToString(), screen.lbltalllybal.Text)
        ' A zero difference shows in black and any other value in Firebrick.
        Assert.Equal(If(difference = 0, Drawing.Color.Black, Drawing.Color.Firebrick), screen.lbltalllybal.ForeColor)
        screen.Close()
    End Sub

    ''' <summary>Four recharges of user7 over 2020-08-08 and 09 on the given channel, and one of another user.</summary>
    Private Shared Sub AddUsageDays(ByVal firstAutoNo As Integer, ByVal channel As String)
        ' Offsets 0 to 4 are added to firstAutoNo so each test gets its own AutoNos.
        For Each row As Object() In {New Object() {0, 40, "bsnl", "Success", "user7", "2020-08-08"}, New Object() {1, 10, "airtel", "Failed", "user7", "2020-08-08"}, New Object() {2, 25, "bsnl", "Success", "user7", "2020-08-09"}, New Object() {3, 15, "bsnl", "Success", "user7", "2020-08-09"}, New Object() {4, 500, "bsnl", "Success", "other7", "2020-08-09"}}
            ' row(2) is the service and row(1) is the amount, passed in that order to match @p1
            ' Service and @p2 Amount.
            Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, UserName, CurTime) values (@p0, @p1, 'RR', @p2, @p3, @p4, @p5, @p6)", firstAutoNo + row(0), row(2), row(1), channel, row(3), row(4), row(5))
        Next
    End Sub

    <Fact>
    Public Sub DailyUsageByUserSumsPerUserChannelDayAndService()
        AddUsageDays(2021, "ByUserA")
        Dim screen As New frmDailyUsageByUser
        screen.Show()
        ' other7 is left out by the user filter. user7 gives an airtel failure of 10 and a bsnl
        ' success of 40 on 08-08, and 25 + 15 = 40 on 08-09.
        Search(screen, "2020-08-08", "2020-08-09", "user7")
        Assert.Equal({"user7 ByUserA 2020-08-08 airtel RR 0 0 0 0 10", "user7 ByUserA 2020-08-08 bsnl RR 0 0 0 40 0", "user7 ByUserA 2020-08-09 bsnl RR 0 0 0 40 0"}, Rows(screen.lsvinbox).OrderBy(Function(row) row).ToArray())
        ' The tally is 40 + 40 = 80 successful and 10 failed.
        Assert.Equal({"0 0 0 80 10"}, Rows(screen.lsvtally))
        screen.Close()
    End Sub

    <Fact>
    Public Sub DailyUsageDateWiseSumsPerChannelAndDay()
        AddUsageDays(2031, "DateWiseA")
        Dim screen As New frmDailyUsageDateWise
        screen.Show()
        ' No user is given, so other7's 500 counts, making 25 + 15 + 500 = 540 on 2020-08-09.
        Search(screen, "2020-08-08", "2020-08-09")
        ' Only DateWiseA rows are compared, since other tests add rows on other channels.
        Assert.Equal({"DateWiseA 2020-08-08 0 0 0 40 10", "DateWiseA 2020-08-09 0 0 0 540 0"}, Rows(screen.lsvinbox).Where(Function(row) row.StartsWith("DateWiseA")).OrderBy(Function(row) row).ToArray())
        screen.Close()
    End Sub

    Private Shared Function Control(ByVal screen As Form, ByVal name As String) As Object
        ' Returns Object so callers can call PerformClick or set Text late-bound on any screen. It
        ' reads a non-public instance property by name; for an unknown name GetProperty returns
        ' Nothing and GetValue then fails.
        Return screen.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(screen)
    End Function

    ''' <summary>Opens the search panel, fills the dates (and the user, if given) and searches, as the user does.</summary>
    Private Shared Sub Search(ByVal screen As Form, ByVal dateFrom As String, ByVal dateTo As String, Optional ByVal user As String = Nothing)
        ' Each step goes through Control, so the helper works with any screen whose controls carry
        ' these names.
        Control(screen, "serachtool").PerformClick()
        Control(screen, "txtdtfrom").Text = dateFrom
        Control(screen, "txtdtto").Text = dateTo
        If user IsNot Nothing Then Control(screen, "txtuname").Text = user
        Control(screen, "cmdsearch").PerformClick()
    End Sub

    <Theory>
    <InlineData("frmDailyStatement")>
    <InlineData("frmStatement")>
    <InlineData("frmDailyUsage")>
    <InlineData("frmDailyUsageByUser")>
    <InlineData("frmDailyUsageDateWise")>
    <InlineData("frmPurchaseReport")>
    Public Sub AReportExportsTheSearchedDayToACsv(ByVal screenName As String)
        ' Earlier rows for 2020-11-11 are removed so the export holds only the rows seeded below.
        Exec("delete from rechargetable where CurTime like '2020-11-11%'")
        Exec("delete from debitdetail where CreatedDate like '2020-11-11%'")
        Exec("delete from received where CreatedDtTime like '2020-11-11%'")
        ' One recharge, one debit and one received message are added for that day, each carrying
        ' 61, so every report has it in its export.
        Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, SimBalance, UserName, CurTime) values (2041, 'bsnl', 'RR', 61, 'ExpA', 'Success', '900', 'exp7', '2020-11-11 10:00:00')")
        Exec("insert into debitdetail (AutoNo, UserName, PaymentType, DebitType, Amount, CurrentBalance, RechargeId, CreatedDate) values (2042, 'exp7', 'Cash', 'Recharge', 61, 39, 2041, '2020-11-11 10:00:00')")
        Exec("insert into received values (2043, '9800000043', 'ExpA 61', '2020-11-11 10:00:00', 'Channel1', false)")
        ' The screen is built by name from the frmMain assembly, in the RechargeMySQL namespace.
        Dim screen As Form = CType(Activator.CreateInstance(GetType(frmMain).Assembly.GetType("RechargeMySQL." & screenName)), Form)
        screen.Show()
        ' Only screens that have a txtuname field, searched through nested containers, are given
        ' the user exp7.
        Search(screen, "2020-11-11", "2020-11-11", If(screen.Controls.Find("txtuname", True).Any(), "exp7", Nothing))
        FileToChoose = IO.Path.Combine(IO.Path.GetTempPath(), screenName & Guid.NewGuid().ToString("N") & ".csv")
        Control(screen, "exporttool").PerformClick()
        ' The screen is closed before the checks, and the message list keeps the export's last
        ' message.
        screen.Close()
        Assert.Equal("Export Completed", Messages.Last())
        Dim lines As String() = IO.File.ReadAllLines(FileToChoose)
        ' Single requires exactly one line after the header, and that line must contain 61.
        Assert.Contains("61", lines.Skip(1).Single())
        ' The data line has as many comma-separated fields as the header.
        Assert.Equal(lines(0).Split(","c).Length, lines(1).Split(","c).Length)
    End Sub
End Class
