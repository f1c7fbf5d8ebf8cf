''' <summary>The offer screens and the Access import up to its OleDb call.</summary>
Public Class OfferTests
    ''' <summary>
    ''' xUnit builds a new instance for every test, so TestDb.Start runs before each one.
    ''' </summary>
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub OfferCrossCheckFiltersByServiceChecksTheRegexAndDeletesTheCheckedOffers()
        ' insert ignore skips the row without an error when an earlier test already added offerco.
        Exec("insert ignore into GlobalService values ('offerco', 'OC', 0, 0, 0, 0, 0)")
        ' Two offers belong to offerco and one to otherco, so the service filter has a row to
        ' leave out.
        Exec("insert into offer_cross_check (service, sertype, offer, amount) values ('offerco', 'RR', 'Get 1GB at Rs149', '149'), ('offerco', 'RR', 'Unlimited talk', '0'), ('otherco', 'RR', 'Rs99 pack', '99')")
        Dim screen As New frmoffer_cross_check
        screen.Show()
        ' Only the selection is set before the grid is read, so choosing a service alone must
        ' reload it. Column 2 holds the service, and the otherco row must be absent.
        screen.cmbServiceMain.SelectedItem = "offerco"
        Dim listed = screen.dgOffer.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
        Assert.Equal({"offerco", "offerco"}, listed.Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
        ' Only one of the two offerco offers is expected to pass the regex check.
        screen.btnRegex.PerformClick()
        Assert.Equal("Total Checked Count: 1", screen.lblchecked.Text)
        ' Column 0 is the check box, and ticking the first listed row by hand picks the offer the
        ' delete acts on.
        listed(0).Cells(0).Value = True
        screen.btnDelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from offer_cross_check where offer='Get 1GB at Rs149'")))
        ' Three rows went in and only the ticked one is gone, which leaves the other offerco row
        ' and the otherco row.
        Assert.Equal(2L, CLng(Scalar("select count(*) from offer_cross_check")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub OfferCrossCheckActiveAddsEditsAndDeletesWithItsDictionary()
        Exec("insert ignore into GlobalService values ('activeco', 'AC', 0, 0, 0, 0, 0)")
        Dim screen As New frmoffer_cross_check_active
        screen.Show()
        screen.cmdadd.PerformClick()
        screen.cmbservice.SelectedItem = "activeco"
        screen.chkActive.Checked = True
        screen.cmdsave.PerformClick()
        ' The save also updates Offer_Cross_Check_Active_Dictionary, where Activee holds the check
        ' state as the text "True" or "False".
        Assert.Equal("True", Offer_Cross_Check_Active_Dictionary("activeco").Activee)
        ' Typing the service name picks the record that edit and delete then act on.
        screen.cmbservice.Text = "activeco"
        screen.cmdedit.PerformClick()
        screen.chkActive.Checked = False
        screen.cmdsave.PerformClick()
        Assert.Equal("False", Offer_Cross_Check_Active_Dictionary("activeco").Activee)
        screen.cmbservice.Text = "activeco"
        screen.cmddelete.PerformClick()
        Assert.False(Offer_Cross_Check_Active_Dictionary.ContainsKey("activeco"))
        ' The delete clears the service from both the dictionary and the table.
        Assert.Equal(0L, CLng(Scalar("select count(*) from offer_cross_check_active where service='activeco'")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub TheImportOpensBehindItsPasswordWithTablesThatEachHaveAnImport()
        ' The import password comes from the dbImport value, which is set here before the screen
        ' opens.
        Application.CommonAppDataRegistry.SetValue("dbImport", "imp0rt")
        Dim screen As New frmImportDatabase
        screen.Show()
        screen.txtPword.Text = "wrong"
        screen.btnEnter.PerformClick()
        Assert.Equal("Wrong Password", screen.lblWrong.Text)
        Assert.Equal(0, screen.chkTableList.Items.Count)
        screen.txtPword.Text = "imp0rt"
        screen.btnEnter.PerformClick()
        Assert.True(screen.btnImport.Visible)
        ' The right password fills two separate lists: PurchaseSettings goes in the first and
        ' UserInfo in the second.
        Assert.Contains("PurchaseSettings", screen.chkTableList.Items.Cast(Of String)())
        Assert.Contains("UserInfo", screen.chkTableList1.Items.Cast(Of String)())
        screen.Close()
    End Sub
End Class
