''' <summary>The settings screens: each edits its table and refreshes its dictionary through frmFunction.</summary>
Public Class SettingsTests
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub AServiceIsAddedToTheWalkInListAndItsDictionaryThenEditedAndDeleted()
        Exec("delete from globalservice where Service='TestSvc7'")
        Dim screen As New frmService
        screen.Show()
        Dim shortName As TextBox = CType(screen.Controls.Find("txtShortName", True).Single(), TextBox)
        screen.cmdadd.PerformClick()
        screen.txtService.Text = "TestSvc7"
        shortName.Text = "TS7"
        screen.cmdsave.PerformClick()
        Assert.Equal("TS7", CStr(Scalar("select ShortName from globalservice where Service='TestSvc7'")))
        Assert.Equal("TS7", CType(GlobalServiceDict("testsvc7"), DictGlobalServices).ShortNamee)
        Assert.Contains("TestSvc7", MainForm.cmbWalkInService.Items.Cast(Of Object)().Select(Function(item) MainForm.cmbWalkInService.GetItemText(item)))
        screen.txtService.Text = "TestSvc7"
        screen.cmdedit.PerformClick()
        shortName.Text = "T7"
        screen.cmdsave.PerformClick()
        Assert.Equal("T7", CType(GlobalServiceDict("testsvc7"), DictGlobalServices).ShortNamee)
        screen.txtService.Text = "TestSvc7"
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from globalservice where Service='TestSvc7'")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub AnSmsTemplateIsAddedOnceThenEditedAndReachesTheDictionary()
        Exec("delete from smstemplate where TemplateName='Tmpl7'")
        Dim screen As New frmSmsTemplate
        screen.Show()
        Dim name As TextBox = CType(screen.Controls.Find("txtTempName", True).Single(), TextBox)
        For Each value As String In {"first", "second"}
            screen.cmdadd.PerformClick()
            name.Text = "Tmpl7"
            screen.txtValue.Text = value
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Template Name already Exists.", Messages.Last())
        Assert.Equal("first", CType(SmsTemplateDictionary("Tmpl7"), DictSmsTemplate).TemplateValuee)
        name.Text = "Tmpl7"
        screen.cmdedit.PerformClick()
        screen.txtValue.Text = "edited"
        screen.cmdsave.PerformClick()
        Assert.Equal("edited", CStr(Scalar("select group_concat(TemplateValue) from smstemplate where TemplateName='Tmpl7'")))
        Assert.Equal("edited", CType(SmsTemplateDictionary("Tmpl7"), DictSmsTemplate).TemplateValuee)
        screen.Close()
    End Sub

    <Fact>
    Public Sub ABankNeedsEveryFieldIsAddedThenLoadedFromTheGridEditedAndDeleted()
        Exec("delete from bankdetails")
        Dim screen As New frmBank
        screen.Show()
        screen.cmdadd.PerformClick()
        screen.txtBanker.Text = "banker7"
        screen.txtBank.Text = "First Bank"
        screen.txtIfsc.Text = "IFSC0007"
        screen.cmdsave.PerformClick()
        Assert.Equal("Please Enter Account No", Messages.Last())
        screen.txtAccount.Text = "700007"
        screen.cmdsave.PerformClick()
        Assert.Equal("First Bank", CStr(Scalar("select BankName from bankdetails where Banker='banker7'")))
        screen.dgbank.CurrentRowIndex = 0
        Raise(screen.dgbank, "OnClick")
        Assert.Equal("700007", screen.txtAccount.Text)
        screen.cmdedit.PerformClick()
        screen.txtBank.Text = "Second Bank"
        screen.cmdsave.PerformClick()
        Assert.Equal("Second Bank", CStr(Scalar("select BankName from bankdetails where Banker='banker7'")))
        Raise(screen.dgbank, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from bankdetails")))
        screen.Close()
    End Sub
End Class
