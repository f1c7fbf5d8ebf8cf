''' <summary>Users and accounting screens: admin balance, the missing-notice check and the accounting reminder.</summary>
Public Class AccountingTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so TestDb.Start runs before every
    ''' test here.
    ''' </summary>
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub AddAdminBalanceRaisesTheAdminsBalanceWithItsTransferAndCreditRows()
        ' The balance is read first so that each assertion compares against it plus 250 rather
        ' than a fixed figure. For example, a starting balance of 1000 expects 1250 in userinfo,
        ' in the crdrdetail row's CrCBal and in the creditdetail row's CurrentBalance.
        Dim before As Decimal = CDec(Scalar("select Balance from userinfo where UName='admin'"))
        Dim screen As New frmAddAdminBal
        screen.Show()
        screen.txtbal.Text = "250"
        ' The amount is typed as text and the button is clicked, so the form's own click handler
        ' does the work.
        screen.btnAddBal.PerformClick()
        Assert.Equal(before + 250, CDec(Scalar("select Balance from userinfo where UName='admin'")))
        ' @p0 binds the argument after the SQL, so the transfer row must carry the new balance,
        ' not the old one.
        Assert.Equal(1L, CLng(Scalar("select count(*) from crdrdetail where CrName='admin' and Amount=250 and CrCBal=@p0", before + 250)))
        Assert.Equal(before + 250, CDec(Scalar("select CurrentBalance from creditdetail where UserName='admin' and CreditType='Balance' and Amount=250")))
        ' Messages gathers the texts the screens show, and Last is the newest of them.
        Assert.Equal("Balance Added", Messages.Last())
        screen.Close()
    End Sub

    <Fact>
    Public Sub NotifyCrossCheckQueuesTheNoticesThatFinishedRechargesLack()
        ' The values are given by position, so the list must follow rechargetable's column order.
        ' AutoNo 1701 is the first value and marks the row as Success.
        Exec("insert into rechargetable values (1701, 'Sim', '0', '*', 'bsnl', 'RR', 15, 'Channel1', 'Success', '0', '0', '0', '0', now(), '*', '*', '*', '*', '*', now(), 'admin', '9866666668', 0, 'sms', '127.0.0.1', '*')")
        Dim screen As New frmNotifyCrossCheck
        screen.Show()
        ' Single fails the test unless exactly one list row shows 1701 in its second column, so
        ' Show must have loaded the inserted recharge.
        Dim item = screen.lsvinbox.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "1701")
        item.Checked = True
        ' The row is checked before counttool is clicked, and after the click exactly one notify
        ' row for 1701 is expected.
        screen.counttool.PerformClick()
        Assert.Equal(1L, CLng(Scalar("select count(*) from notify where AutoNo=1701")))
        screen.Close()
    End Sub

    ''' <summary>
    ''' Find searches nested containers too, since fields can sit inside panels. Single fails if the
    ''' name is missing or appears twice.
    ''' </summary>
    Private Shared Function Field(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True).Single()
    End Function

    <Fact>
    Public Sub AUserAddedOnTheUserScreenGetsANewIdAndReachesTheUserDictionary()
        Dim screen As New frmUser
        screen.Show()
        ' Three Adds, each picking Dealer from the list: one refused for the admin's mobile, then two saved.
        For Each user In {("refused", "9000000000"), ("newshop", "9101010101"), ("newshop2", "9101010102")}
            ' cmdadd is clicked at the start of each pass, so every save begins a fresh entry.
            ' Item1 is the user name and Item2 the mobile number.
            screen.cmdadd.PerformClick()
            Field(screen, "txtuser").Text = user.Item1
            Field(screen, "txtmobile").Text = user.Item2
            Field(screen, "txtpin").Text = "4321"
            Field(screen, "txtcity").Text = "Pune"
            Field(screen, "txtemail").Text = "*"
            screen.cmbTypeName.SelectedItem = "Dealer"
            screen.cmbParent.Text = "admin"
            screen.cmdsave.PerformClick()
        Next
        ' Contains is used rather than Last, because two more saves follow the refusal and may
        ' show messages after it.
        Assert.Contains("MobileNo already Exists.", Messages)
        ' If either row is missing, its empty TypeName shortens the joined string, so one
        ' assertion covers both accounts.
        Assert.Equal("Dealer Dealer", String.Join(" ", Scalar("select TypeName from userinfo where UName='newshop'"), Scalar("select TypeName from userinfo where UName='newshop2'")))
        Dim uid As String = CStr(Scalar("select UId from userinfo where UName='newshop'"))
        ' The UId handed to newshop must belong to no other user.
        Assert.Equal(0L, CLng(Scalar("select count(*) from userinfo where UId=@p0 and UName<>'newshop'", uid)))
        ' Saving must also update the in-memory dictionaries: one is keyed by mobile number and
        ' the other by user name.
        Assert.Equal("newshop", UserDetailDictionary("9101010101").UserNamee)
        Assert.Equal("admin", ModifyUserDictionary("newshop").Parentt)
        ' With CreateDealersUser False, an account typed in as User is refused.
        Dim createUsers As DictCommonSettings = GlobalSettingDict("CreateDealersUser")
        ' The setting is changed in the shared dictionary. Finally puts True back even if a click
        ' throws, so later tests see the usual value.
        createUsers.Vall = "False"
        Try
            screen.cmdadd.PerformClick()
            Field(screen, "txtuser").Text = "newuser"
            Field(screen, "txtmobile").Text = "9101010103"
            ' The type is typed into the combo rather than picked from its list, so the refusal
            ' must come from the typed text.
            screen.cmbTypeName.Text = "User"
            screen.cmbTypeName.SelectionLength = 0
            ' The parent, newshop, was saved as a Dealer, which is why the refusal names a Dealer.
            screen.cmbParent.Text = "newshop"
            screen.cmdsave.PerformClick()
        Finally
            createUsers.Vall = "True"
        End Try
        ' The expected text keeps the message's trailing space.
        Assert.Equal("Dealer cannot create User. ", Messages.Last())
        Assert.Equal(0L, CLng(Scalar("select count(*) from userinfo where UName='newuser'")))
        screen.Close()
    End Sub

    Private Shared Sub Recharge(ByVal autoNo As Integer, ByVal status As String, ByVal user As String)
        ' Each row is a recharge of 35 for the given user. The values follow rechargetable's
        ' column order by position.
        Exec("insert into rechargetable values (@p0, 'Sim', '0', '*', 'bsnl', 'RR', 35, 'Channel1', @p1, '0', '0', '0', '0', now(), '*', '*', '*', '*', '*', now(), @p2, '9866666669', 0, 'sms', '127.0.0.1', '*')", autoNo, status, user)
    End Sub

    Private Shared Sub CheckRow(ByVal list As ListView, ByVal autoNo As Integer)
        ' The second column holds the AutoNo. Single fails if the row is missing or listed twice.
        list.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = CStr(autoNo)).Checked = True
    End Sub

    <Fact>
    Public Sub CrossCreditCheckPostsTheDebitThatASuccessfulRechargeLacks()
        ' The user starts at 200. Posting the missing debit for the 35 recharge leaves 165.
        AddUser("crosscr", "9102020201", "admin", 200)
        Recharge(1801, "Success", "crosscr")
        Dim screen As New frmCrossCreditCheck
        screen.Show()
        ' Both ends of the date range are today, which matches the now() timestamps on the
        ' inserted row.
        screen.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        screen.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        screen.btnSrch.PerformClick()
        CheckRow(screen.lsvinbox, 1801)
        screen.counttool.PerformClick()
        Assert.Equal(1L, CLng(Scalar("select count(*) from debitdetail where RechargeId=1801")))
        Assert.Equal(165D, CDec(Scalar("select Balance from userinfo where UName='crosscr'")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub CrossDebitCheckPostsTheRefundThatAFailedChargedRechargeLacks()
        AddUser("crossdr", "9102020202", "admin", 200)
        Recharge(1802, "Failed", "crossdr")
        ' The user is charged 35 for the failed recharge, going from 200 to 165, so the screen
        ' finds a charge that has no refund.
        ObjFunction.DebitWithBalance("crossdr", "Recharge", "", 35, "charged", 1802)
        Dim screen As New frmCrossDebitCheck
        screen.Show()
        screen.txtdtfrom.Text = Now.ToString("yyyy-MM-dd")
        screen.txtdtto.Text = Now.ToString("yyyy-MM-dd")
        screen.cmdsearch.PerformClick()
        CheckRow(screen.lsvinbox, 1802)
        screen.counttool.PerformClick()
        Assert.Equal(1L, CLng(Scalar("select count(*) from creditdetail where RechargeId=1802")))
        ' The posted refund returns the 35, bringing the balance back to 200.
        Assert.Equal(200D, CDec(Scalar("select Balance from userinfo where UName='crossdr'")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub RefundCrossCheckRevertsADoubleRefund()
        AddUser("doublerf", "9102020203", "admin", 100)
        ' Two identical refunds of 35 for recharge 1803 raise 100 to 170, which is the double
        ' refund the screen must find.
        ObjFunction.CreditWithBalance("doublerf", "Refund", "", 35, "refund", 1803)
        ObjFunction.CreditWithBalance("doublerf", "Refund", "", 35, "refund", 1803)
        Dim screen As New frmRefundCrossCheck
        screen.Show()
        screen.serachtool.PerformClick()
        ' The message loop runs for about half a second so the search panel is painted before its
        ' pixel is sampled.
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
        ' The search panel is what the screen shows there, not the list behind it.
        Dim shot As New Drawing.Bitmap(1, 1)
        ' One pixel is copied from point 5,5 inside Panel3. It equals Panel3's back color only if
        ' the panel is drawn on top.
        Drawing.Graphics.FromImage(shot).CopyFromScreen(screen.Panel3.PointToScreen(New Drawing.Point(5, 5)), Drawing.Point.Empty, New Drawing.Size(1, 1))
        Assert.Equal(screen.Panel3.BackColor.ToArgb(), shot.GetPixel(0, 0).ToArgb())
        screen.txtDtFrom.Text = Now.ToString("yyyy-MM-dd")
        screen.txtDtTo.Text = Now.ToString("yyyy-MM-dd")
        screen.cmdsearch.PerformClick()
        ' A search with no credit type chosen is refused with this message.
        Assert.Equal("Enter CreditType to Search.", Messages.Last())
        ' The message count is noted so the test can show that the next two searches add no
        ' refusal.
        Dim refusals As Integer = Messages.Count
        For i As Integer = 1 To 2
            screen.serachtool.PerformClick()
            screen.txtDtFrom.Text = Now.ToString("yyyy-MM-dd")
            screen.txtDtTo.Text = Now.ToString("yyyy-MM-dd")
            screen.cmbcredittype.SelectedItem = "Refund"
            screen.cmdsearch.PerformClick()
        Next
        Assert.Equal(refusals, Messages.Count)
        ' First is used because the double refund lists two rows for 1803. The tenth column holds
        ' the recharge id. Reverting one of them adds one debit, and 170 minus 35 gives 135.
        screen.lsvinbox.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(9).Text = "1803").Checked = True
        screen.cmdRevert.PerformClick()
        Assert.Equal(1L, CLng(Scalar("select count(*) from debitdetail where RechargeId=1803")))
        Assert.Equal(135D, CDec(Scalar("select Balance from userinfo where UName='doublerf'")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub BalanceTallyTakesASnapshotAndDeletesIt()
        ' FindNextNo gives the next free AutoNo for the table, and the credit of 300 is dated
        ' today.
        Exec("insert into creditdetail (AutoNo, UserName, CreditType, Amount, RechargeId, CreatedDate) values (@p0, 'admin', 'Balance', 300, 0, now())", FindNextNo("creditdetail"))
        Dim screen As New frmBalanceTallyiVew
        screen.Show()
        ' The first click takes a snapshot that includes the new credit. Counting afterwards lets
        ' the second click be measured on its own.
        screen.btnChck.PerformClick()
        Dim before As Long = CLng(Scalar("select count(*) from baltally"))
        screen.btnChck.PerformClick()
        Assert.Equal(before + 1, CLng(Scalar("select count(*) from baltally")))
        Dim newest As Integer = CInt(Scalar("select max(AutoNo) from baltally"))
        ' The credit went into the earlier snapshot of the same day, so the newest one counts none.
        Assert.Equal(0L, CLng(Scalar("select NewBal from baltally where AutoNo=@p0", newest)))
        ' UnusedBal must equal the sum of all users' balances at the time of the snapshot.
        Assert.Equal(CLng(Scalar("select sum(Balance) from userinfo")), CLng(Scalar("select UnusedBal from baltally where AutoNo=@p0", newest)))
        ' The list is reloaded before CheckRow so that it holds the newest snapshot.
        screen.alltool.PerformClick()
        CheckRow(screen.lsvinbox, newest)
        screen.deletetool.PerformClick()
        Assert.Equal(before, CLng(Scalar("select count(*) from baltally")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub UserBalanceDataOpensOnlyWithTheMasterPasswordAndSavesItsEdits()
        ' The screen is given a known master password, master2, through the common app-data
        ' registry key.
        Application.CommonAppDataRegistry.SetValue("MasterPword", "master2")
        Exec("insert into userdata (UId, UName, MobileNo, TypeName, Parent, OrignalBalance, NewBalance, BalanceDiff, CreatedDate) values ('1', 'baldata', '9102020204', 'User', 'admin', 10, 20, 10, now())")
        Dim screen As New frmUserBalData
        screen.Show()
        screen.txtPword.Text = "wrong"
        screen.btnEnter.PerformClick()
        ' A wrong entry only shows this label text. The grid row is looked up only after the right
        ' password.
        Assert.Equal("Wrong Password", screen.lblWrong.Text)
        screen.txtPword.Text = "master2"
        screen.btnEnter.PerformClick()
        Dim row As DataGridViewRow = screen.DataGridView1.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("UName").Value) = "baldata")
        ' OnCellClick is protected, so reflection raises the cell click a user would make before
        ' editing NewBalance.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(screen.DataGridView1, {New DataGridViewCellEventArgs(row.Cells("NewBalance").ColumnIndex, row.Index)})
        row.Cells("NewBalance").Value = 25
        ' EndEdit and EndCurrentEdit push the typed value from the grid into its bound source
        ' before btnSave writes it.
        screen.DataGridView1.EndEdit()
        screen.BindingContext(screen.DataGridView1.DataSource).EndCurrentEdit()
        screen.btnSave.PerformClick()
        Assert.Equal(25D, CDec(Scalar("select NewBalance from userdata where UName='baldata'")))
        screen.Close()
    End Sub

    ''' <summary>Clicks the user's row in frmUser's grid, as a person does before Edit or Delete.</summary>
    Private Shared Sub PickUser(ByVal screen As frmUser, ByVal name As String)
        Dim table As DataTable = CType(screen.dguser.DataSource, DataTable)
        ' The row is found by its first column, the user name. Its index in the bound DataTable
        ' becomes the grid's current row.
        screen.dguser.CurrentRowIndex = table.Rows.IndexOf(table.Rows.Cast(Of DataRow)().First(Function(r) CStr(r(0)) = name))
        ' Setting CurrentRowIndex alone raises no click, so Raise calls OnClick to load the row
        ' into the fields.
        Raise(screen.dguser, "OnClick")
    End Sub

    <Fact>
    Public Sub AUserIsEditedAndDeletedOnlyWithTheMasterPasswordAndAnEditKeepsPinAndDmtBalance()
        Application.CommonAppDataRegistry.SetValue("MasterPword", "master3")
        ' The DMT balance of 40 and the pin of 1234 are the values the edit must keep.
        AddUser("edituser", "9102020205", "admin", 100, 40)
        Dim screen As New frmUser
        screen.Show()
        PickUser(screen, "edituser")
        screen.cmdedit.PerformClick()
        screen.txtPword.Text = "wrong"
        screen.btnEnter.PerformClick()
        ' After the wrong password the record is unchanged.
        Assert.Equal("1234", CStr(Scalar("select Pin from userinfo where UName='edituser'")))
        screen.txtPword.Text = "master3"
        screen.btnEnter.PerformClick()
        ' Only the city is changed. The save must still keep Pin and DMT_Balance as they were.
        Field(screen, "txtcity").Text = "Nashik"
        screen.cmdsave.PerformClick()
        Assert.Equal("Nashik", CStr(Scalar("select City from userinfo where UName='edituser'")))
        Assert.Equal("1234", CStr(Scalar("select Pin from userinfo where UName='edituser'")))
        Assert.Equal(40D, CDec(Scalar("select DMT_Balance from userinfo where UName='edituser'")))
        PickUser(screen, "edituser")
        ' Delete also asks for the master password. It removes the table row and the name from
        ' ModifyUserDictionary.
        screen.cmddelete.PerformClick()
        screen.txtPword.Text = "master3"
        screen.btnEnter.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from userinfo where UName='edituser'")))
        Assert.False(ModifyUserDictionary.ContainsKey("edituser"))
        screen.Close()
    End Sub

    <Fact>
    Public Sub TheUserScreenSearchesByMobileAndItsAdvanceSettingUpdatesEveryUserUnderTheAdmin()
        AddUser("srchuser", "9102020206", "admin", 0)
        Exec("update userinfo set Address='Main Road', Company='Shop7' where UName='srchuser'")
        Dim screen As New frmUser
        screen.Show()
        ' The search finds users by mobile number and must leave exactly one row in the grid's
        ' DataTable.
        screen.btnsrch.PerformClick()
        screen.txtsrchmob.Text = "9102020206"
        screen.cmdsearch.PerformClick()
        Assert.Equal({"srchuser"}, CType(screen.dguser.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
        PickUser(screen, "srchuser")
        Assert.Equal("Main Road Shop7", Field(screen, "txtAddress").Text & " " & Field(screen, "txtCompany").Text)
        ' A unique temporary path per run keeps exports from clashing, and the export writes the
        ' file there.
        FileToChoose = IO.Path.Combine(IO.Path.GetTempPath(), "users" & Guid.NewGuid().ToString("N") & ".csv")
        screen.btnexport.PerformClick()
        Dim lines As String() = IO.File.ReadAllLines(FileToChoose)
        ' The header and the first data row must split into the same number of comma-separated
        ' fields.
        Assert.Equal(lines(0).Split(","c).Length, lines(1).Split(","c).Length)
        ' A user three levels below the admin is updated; a second admin's user is not.
        AddUser("advdist", "9102020207", "admin")
        AddUser("advdealer", "9102020208", "advdist")
        AddUser("advuser", "9102020209", "advdealer")
        AddUser("adv_user", "9102020212", "advdealer")
        ' admin2 is its own parent, which makes a second top-level account with its own branch.
        AddUser("admin2", "9102020210", "admin2")
        AddUser("admin2user", "9102020211", "admin2")
        screen.btnAdvanceSetting.PerformClick()
        screen.cmbadvAdmin.SelectedItem = "admin"
        Field(screen, "txtAdvLimit").Text = "77"
        screen.btnAdvUpdatetoAll.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from userinfo where Limits<>77 and Parent<>'admin2'")))
        Assert.Equal(10, CInt(Scalar("select Limits from userinfo where UName='admin2user'")))
        ' A distributor's update reaches a user whose name holds an underscore.
        screen.cmbadvDis.SelectedItem = "advdist"
        Field(screen, "txtAdvLimit").Text = "55"
        screen.btnAdvUpdatetoAll.PerformClick()
        Assert.Equal(55, CInt(Scalar("select Limits from userinfo where UName='adv_user'")))
        ' Clearing the admin choice, as reopening the panel does, empties the distributor list.
        screen.cmbadvAdmin.SelectedIndex = -1
        Assert.Equal(0, screen.cmbadvDis.Items.Count)
        screen.Close()
    End Sub

    <Fact>
    Public Sub TheAccountingReminderOpensTheThreeCheckScreens()
        Dim reminder As New frmAccountingPopUp
        reminder.Show()
        ' Each button opens one of the three check screens held in shared form variables. All of
        ' them are closed at the end so none stays open.
        reminder.Button1.PerformClick()
        reminder.Button2.PerformClick()
        reminder.Button3.PerformClick()
        Assert.True(ObjCreditCrossCheck.Visible)
        Assert.True(ObjPaymentCrossCheck.Visible)
        Assert.True(ObjViewAdminBal.Visible)
        ObjCreditCrossCheck.Close()
        ObjPaymentCrossCheck.Close()
        ObjViewAdminBal.Close()
        reminder.Close()
    End Sub
End Class
