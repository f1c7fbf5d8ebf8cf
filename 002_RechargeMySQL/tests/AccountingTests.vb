''' <summary>Users and accounting screens: admin balance, the missing-notice check and the accounting reminder.</summary>
Public Class AccountingTests
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub AddAdminBalanceRaisesTheAdminsBalanceWithItsTransferAndCreditRows()
        Dim before As Decimal = CDec(Scalar("select Balance from userinfo where UName='admin'"))
        Dim screen As New frmAddAdminBal
        screen.Show()
        screen.txtbal.Text = "250"
        screen.btnAddBal.PerformClick()
        Assert.Equal(before + 250, CDec(Scalar("select Balance from userinfo where UName='admin'")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from crdrdetail where CrName='admin' and Amount=250 and CrCBal=@p0", before + 250)))
        Assert.Equal(before + 250, CDec(Scalar("select CurrentBalance from creditdetail where UserName='admin' and CreditType='Balance' and Amount=250")))
        Assert.Equal("Balance Added", Messages.Last())
        screen.Close()
    End Sub

    <Fact>
    Public Sub NotifyCrossCheckQueuesTheNoticesThatFinishedRechargesLack()
        Exec("insert into rechargetable values (1701, 'Sim', '0', '*', 'bsnl', 'RR', 15, 'Channel1', 'Success', '0', '0', '0', '0', now(), '*', '*', '*', '*', '*', now(), 'admin', '9866666668', 0, 'sms', '127.0.0.1', '*')")
        Dim screen As New frmNotifyCrossCheck
        screen.Show()
        Dim item = screen.lsvinbox.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "1701")
        item.Checked = True
        screen.counttool.PerformClick()
        Assert.Equal(1L, CLng(Scalar("select count(*) from notify where AutoNo=1701")))
        screen.Close()
    End Sub

    Private Shared Function Field(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True).Single()
    End Function

    <Fact>
    Public Sub AUserAddedOnTheUserScreenGetsANewIdAndReachesTheUserDictionary()
        Dim screen As New frmUser
        screen.Show()
        screen.cmdadd.PerformClick()
        Field(screen, "txtuser").Text = "newshop"
        Field(screen, "txtmobile").Text = "9101010101"
        Field(screen, "txtpin").Text = "4321"
        Field(screen, "txtcity").Text = "Pune"
        Field(screen, "txtemail").Text = "*"
        screen.cmbTypeName.Text = "Dealer"
        screen.cmbParent.Text = "admin"
        screen.cmdsave.PerformClick()
        Dim uid As String = CStr(Scalar("select UId from userinfo where UName='newshop'"))
        Assert.Equal(0L, CLng(Scalar("select count(*) from userinfo where UId=@p0 and UName<>'newshop'", uid)))
        Assert.Equal("newshop", UserDetailDictionary("9101010101").UserNamee)
        Assert.Equal("admin", ModifyUserDictionary("newshop").Parentt)
        screen.Close()
    End Sub

    <Fact>
    Public Sub TheAccountingReminderOpensTheThreeCheckScreens()
        Dim reminder As New frmAccountingPopUp
        reminder.Show()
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
