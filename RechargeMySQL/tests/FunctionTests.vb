''' <summary>The shared rules of frmFunction (ObjFunction) that the jobs rest on.</summary>
Public Class FunctionTests
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub CreditAndDebitWithBalanceMoveTheBalanceAndWriteTheLedgerRow()
        ' ledger1 starts with a Balance of 100. A credit of 50 gives 150, both in userinfo and in
        ' the new creditdetail row's CurrentBalance.
        AddUser("ledger1", "9100000001", "admin", 100)
        ObjFunction.CreditWithBalance("ledger1", "Balance", "admin", 50, "top up", 0)
        Assert.Equal(150D, CDec(Scalar("select Balance from userinfo where UName='ledger1'")))
        Assert.Equal(150D, CDec(Scalar("select CurrentBalance from creditdetail where UserName='ledger1' and CreditType='Balance' and Amount=50")))
        ' A debit of 30 takes 150 down to 120. The last argument, 77, is stored as the debitdetail
        ' row's RechargeId, which is how the row is found.
        ObjFunction.DebitWithBalance("ledger1", "Recharge", "admin", 30, "recharge", 77)
        Assert.Equal(120D, CDec(Scalar("select Balance from userinfo where UName='ledger1'")))
        Assert.Equal(120D, CDec(Scalar("select CurrentBalance from debitdetail where UserName='ledger1' and RechargeId=77")))
    End Sub

    <Fact>
    Public Sub ARefundIsNotPostedTwiceForOneRecharge()
        AddUser("refund1", "9100000002", "admin", 100)
        Exec("delete from rechargetable where AutoNo=601")
        Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, UserName, CurTime) values (601, 'bsnl', 'RR', 10, 'Channel1', 'Failed', 'refund1', now())")
        ' DrCrossCheck is set before the two identical refunds for recharge 601. Only the first is
        ' expected to post: 100 + 10 = 110, and one creditdetail row.
        DrCrossCheck = True
        ' With "Dr" and CreditType "Refund", the user's balance goes up, as the 110 asserted below
        ' shows.
        ObjFunction.CreditDebitWithBalance("Dr", "refund1", "Refund", "", 10, "refund", 601)
        ObjFunction.CreditDebitWithBalance("Dr", "refund1", "Refund", "", 10, "refund", 601)
        Assert.Equal(110D, CDec(Scalar("select Balance from userinfo where UName='refund1'")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from creditdetail where RechargeId=601")))
    End Sub

    <Fact>
    Public Sub TheDmtMoveChangesBothSidesOrNeither()
        ' dmtfrom has Balance 100 and DMT_Balance 80. dmtto is its child, with both balances at 0.
        AddUser("dmtfrom", "9100000003", "admin", 100, 80)
        AddUser("dmtto", "9100000004", "dmtfrom", 0, 0)
        ' A DMT move of 30 touches only DMT_Balance: 80 - 30 = 50 and 0 + 30 = 30, while the main
        ' Balance stays 100.
        Assert.True(ObjFunction.AddBalance_DMT("dmtto", "dmtfrom", "30", "dmt"))
        Assert.Equal(50D, CDec(Scalar("select DMT_Balance from userinfo where UName='dmtfrom'")))
        Assert.Equal(30D, CDec(Scalar("select DMT_Balance from userinfo where UName='dmtto'")))
        Assert.Equal(100D, CDec(Scalar("select Balance from userinfo where UName='dmtfrom'")))
        ' An unknown receiver makes the call return False, and the sender's DMT_Balance stays 50,
        ' so neither side changes.
        Assert.False(ObjFunction.AddBalance_DMT("nobody", "dmtfrom", "30", "dmt"))
        Assert.Equal(50D, CDec(Scalar("select DMT_Balance from userinfo where UName='dmtfrom'")))
        ' The revert moves the main Balance, not DMT_Balance: dmtfrom goes 100 + 10 = 110 and
        ' dmtto goes 0 - 10 = -10, so a zero balance is allowed to go negative.
        Assert.True(ObjFunction.RevertBalance_DMT("dmtfrom", "dmtto", "10", ""))
        Assert.Equal(110D, CDec(Scalar("select Balance from userinfo where UName='dmtfrom'")))
        Assert.Equal(-10D, CDec(Scalar("select Balance from userinfo where UName='dmtto'")))
    End Sub

    <Fact>
    Public Sub IsChildIsOneOnlyWhenTheChildsParentIsTheParent()
        AddUser("parent1", "9100000005", "admin")
        AddUser("child1", "9100000006", "parent1")
        ' Both arguments are mobiles, parent first and child second. The result is the string "1"
        ' or "0", and "0" also covers reversed order and unknown numbers.
        Assert.Equal("1", ObjFunction.IsChild("9100000005", "9100000006"))
        Assert.Equal("0", ObjFunction.IsChild("9100000006", "9100000005"))
        Assert.Equal("0", ObjFunction.IsChild("9100000005", "9199999999"))
    End Sub

    <Fact>
    Public Sub AFailKeySavedOnItsScreenReachesTheDictionaryThatTheScreenChecksAndLeavesItWhenDeleted()
        Dim screen As New frmFail_Key
        screen.Show()
        screen.cmdadd.PerformClick()
        screen.txtFail.Text = "Not Done"
        screen.cmdsave.PerformClick()
        ' The keyword is saved in lower case, so "Not Done" is stored as "not done".
        Assert.True(Fail_KeyDictionary.ContainsKey("not done"))
        screen.cmdadd.PerformClick()
        screen.txtFail.Text = "NOT DONE"
        ' "NOT DONE" is refused as already existing, so the duplicate check ignores case and the
        ' table keeps one row.
        screen.cmdsave.PerformClick()
        Assert.Equal("Keyword Already Exist", Messages.Last())
        Assert.Equal(1L, CLng(Scalar("select count(*) from fail_key where Keyy='not done'")))
        screen.txtFail.Text = "Not Done"
        ' Deleting by the mixed-case text removes the keyword from both the table and the
        ' dictionary.
        screen.cmddelete.PerformClick()
        Assert.False(Fail_KeyDictionary.ContainsKey("not done"))
        Assert.Equal(0L, CLng(Scalar("select count(*) from fail_key where Keyy='not done'")))
        screen.Close()
    End Sub
End Class
