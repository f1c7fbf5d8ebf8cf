''' <summary>The settings screens: each edits its table and refreshes its dictionary through frmFunction.</summary>
Public Class SettingsTests
    ''' <summary>
    ''' xUnit creates this class anew for each test, so TestDb.Start runs before every test here.
    ''' </summary>
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub AServiceIsAddedToTheWalkInListAndItsDictionaryThenEditedAndDeleted()
        ' Clearing the row first lets the add succeed when the test is rerun against the same
        ' database.
        Exec("delete from globalservice where Service='TestSvc7'")
        Dim screen As New frmService
        screen.Show()
        ' Controls.Find with True also searches nested containers. Single fails unless exactly one
        ' control bears the name.
        Dim shortName As TextBox = CType(screen.Controls.Find("txtShortName", True).Single(), TextBox)
        screen.cmdadd.PerformClick()
        screen.txtService.Text = "TestSvc7"
        shortName.Text = "TS7"
        screen.cmdsave.PerformClick()
        Assert.Equal("TS7", CStr(Scalar("select ShortName from globalservice where Service='TestSvc7'")))
        ' GlobalServiceDict is keyed by the lower-cased service name, so TestSvc7 is read as
        ' testsvc7. The save must also add the service to the walk-in combo on MainForm.
        Assert.Equal("TS7", CType(GlobalServiceDict("testsvc7"), DictGlobalServices).ShortNamee)
        Assert.Contains("TestSvc7", MainForm.cmbWalkInService.Items.Cast(Of Object)().Select(Function(item) MainForm.cmbWalkInService.GetItemText(item)))
        ' Edit and delete pick their record by the name typed in txtService, so the name is
        ' retyped before each.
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
        ' The same template name is added twice. The first save stores "first"; the second is
        ' refused with the message asserted below, and the dictionary still holds "first".
        For Each value As String In {"first", "second"}
            screen.cmdadd.PerformClick()
            name.Text = "Tmpl7"
            screen.txtValue.Text = value
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Template Name already Exists.", Messages.Last())
        Assert.Equal("first", CType(SmsTemplateDictionary("Tmpl7"), DictSmsTemplate).TemplateValuee)
        ' Cancel drops the refused add before the name is retyped for an edit.
        screen.cmdcancel.PerformClick()
        name.Text = "Tmpl7"
        screen.cmdedit.PerformClick()
        screen.txtValue.Text = "edited"
        screen.cmdsave.PerformClick()
        ' group_concat over every row with this name returns just "edited" only if the edit
        ' changed the one row in place and did not add another.
        Assert.Equal("edited", CStr(Scalar("select group_concat(TemplateValue) from smstemplate where TemplateName='Tmpl7'")))
        Assert.Equal("edited", CType(SmsTemplateDictionary("Tmpl7"), DictSmsTemplate).TemplateValuee)
        screen.Close()
    End Sub

    <Fact>
    Public Sub ABankNeedsEveryFieldIsAddedThenLoadedFromTheGridEditedAndDeleted()
        ' Emptying bankdetails lets the final count check expect zero.
        Exec("delete from bankdetails")
        Dim screen As New frmBank
        screen.Show()
        screen.cmdadd.PerformClick()
        screen.txtBanker.Text = "banker7"
        screen.txtBank.Text = "First Bank"
        screen.txtIfsc.Text = "IFSC0007"
        ' With the account number empty, the save is refused with the message asserted next and
        ' nothing is stored. Filling it in lets the second save through.
        screen.cmdsave.PerformClick()
        Assert.Equal("Please Enter Account No", Messages.Last())
        screen.txtAccount.Text = "700007"
        screen.cmdsave.PerformClick()
        Assert.Equal("First Bank", CStr(Scalar("select BankName from bankdetails where Banker='banker7'")))
        ' Setting the current row and raising the grid's OnClick through Raise loads that row into
        ' the text boxes, which edit and delete then act on.
        screen.dgbank.CurrentRowIndex = 0
        Raise(screen.dgbank, "OnClick")
        Assert.Equal("700007", screen.txtAccount.Text)
        screen.cmdedit.PerformClick()
        screen.txtBank.Text = "Second Bank"
        screen.cmdsave.PerformClick()
        Assert.Equal("Second Bank", CStr(Scalar("select BankName from bankdetails where Banker='banker7'")))
        ' The click is raised again after the edit so that delete takes the updated row.
        Raise(screen.dgbank, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from bankdetails")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub ASimSettingIsSavedEditedUploadedDownloadedAndDeletedWithItsDictionary()
        ' Both the local table and this application's rows in the central recharge_setting table
        ' are cleared. insert ignore makes the application a known service without failing on a
        ' rerun.
        Exec("delete from simsetting")
        Exec("delete from recharge_setting.simsetting where SimApplication='Sim7App'")
        Exec("insert ignore into globalservice values ('Sim7App', 'S7', 0, 0, 0, 0, 0)")
        Dim screen As New frmSimSetting
        screen.Show()
        Dim sender As TextBox = CType(screen.Controls.Find("txtsender", True).Single(), TextBox)
        screen.cmdadd.PerformClick()
        screen.cmbSettingName.Text = "Sim7"
        screen.cmbsimapp.Text = "Sim7App"
        screen.cmbapptype.Text = "Rr"
        sender.Text = "SEND7"
        ' The assertion below expects the pause to be stored as 1500 from the text "1500ms", with
        ' Stk stored as "*".
        screen.txtPause.Text = "1500ms"
        screen.cmdsave.PerformClick()
        Assert.Equal("1500 *", CStr(Scalar("select concat(PauseSetting, ' ', Stk) from simsetting where SettingName='Sim7'")))
        ' SimSettingDictionary is keyed by setting name, application and app type, joined with "+"
        ' in lower case. Sim7, Sim7App and Rr therefore give sim7+sim7app+rr.
        Assert.Equal("SEND7", CType(SimSettingDictionary("sim7+sim7app+rr"), DictSimSetting).SenderIDD)
        ' A second add that picks the saved setting name from the dropped-down list fills the
        ' fields from that setting, as the sender box shows. Cancel then drops this add.
        screen.cmdadd.PerformClick()
        Raise(screen.cmbSettingName, "OnDropDown")
        screen.cmbSettingName.SelectedItem = "Sim7"
        Assert.Equal("SEND7", sender.Text)
        screen.cmdcancel.PerformClick()
        ' Row 0 is the only row, and the click loads it so the edit changes its sender to SEND8 in
        ' the dictionary.
        screen.dgsim.CurrentRowIndex = 0
        Raise(screen.dgsim, "OnClick")
        screen.cmdedit.PerformClick()
        sender.Text = "SEND8"
        screen.cmdsave.PerformClick()
        Assert.Equal("SEND8", CType(SimSettingDictionary("sim7+sim7app+rr"), DictSimSetting).SenderIDD)

        ' A wrong password leaves the upload behind the "Wrong Password" label.
        screen.btnUpload.PerformClick()
        screen.txtWalkInPword.Text = "wrong"
        screen.btnWalkInEnter.PerformClick()
        Assert.Equal("Wrong Password", screen.lblWalkInWrong.Text)
        ' The about screen saves the client code and name. The upload writes them into the central
        ' row with the circle chosen in Upload and the current sender.
        Dim about As New frmAboutUs1
        about.Show()
        about.txtCC.Text = "CC7"
        about.txtCName.Text = "Shop Seven"
        about.btnSave.PerformClick()
        about.Close()
        Upload(screen, "<upload-password>", "Sim7", "Sim7App", "Rr")
        Assert.Equal("Record Uploaded", Messages.Last())
        ' Answer supplies the reply to the screen's question during this second upload. Answering
        ' No still leaves a single central row, as the group_concat below shows. Answer is shared,
        ' so it is set back to Yes straight away.
        Answer = DialogResult.No
        screen.btnUp.PerformClick()
        Answer = DialogResult.Yes
        Assert.Equal("CC7 Shop Seven Delhi SEND8", CStr(Scalar("select group_concat(concat_ws(' ', ccode, clientname, circle, SenderId)) from recharge_setting.simsetting where SimApplication='Sim7App'")))

        ' The local sender is overwritten by SQL, so only the download can bring SEND8 back from
        ' the central row.
        Exec("update simsetting set SenderID='OLD' where SettingName='Sim7'")
        Download(screen, "Sim7", "Sim7App", "Rr")
        Assert.Equal("Setting Downloaded", Messages.Last())
        Assert.Equal("SEND8", CStr(Scalar("select SenderID from simsetting where SettingName='Sim7'")))

        ' Delete must remove both the table row and the dictionary entry.
        Raise(screen.dgsim, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from simsetting")))
        Assert.False(SimSettingDictionary.ContainsKey("sim7+sim7app+rr"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AUssdSettingIsSavedUploadedDownloadedAndDeletedWithItsDictionary()
        ' This is the same cleanup as the SIM test: the local rows, this application's central
        ' rows, and a service row added with insert ignore.
        Exec("delete from ussdsetting")
        Exec("delete from recharge_setting.ussdsetting where UssdApplication='Ussd7App'")
        Exec("insert ignore into globalservice values ('Ussd7App', 'U7', 0, 0, 0, 0, 0)")
        Dim screen As New frmUssdSetting
        screen.Show()
        Dim format As TextBox = CType(screen.Controls.Find("txtsmsformat", True).Single(), TextBox)
        screen.cmdadd.PerformClick()
        screen.cmbSettingName.Text = "Ussd7"
        screen.cmbsimapp.Text = "Ussd7App"
        screen.cmbapptype.Text = "RR"
        ' The format is kept as typed, placeholders included. It is stored under the key
        ' ussd7+ussd7app+rr.
        format.Text = "*123*<mobileno>*<amt>#"
        screen.cmdsave.PerformClick()
        Assert.Equal("*123*<mobileno>*<amt>#", CType(UssdSettingDictionary("ussd7+ussd7app+rr"), DictUssdSetting).SMSFormatt)
        screen.cmdadd.PerformClick()
        Raise(screen.cmbSettingName, "OnDropDown")
        screen.cmbSettingName.SelectedItem = "Ussd7"
        Assert.Equal("*123*<mobileno>*<amt>#", format.Text)
        screen.cmdcancel.PerformClick()

        ' The central row carries the circle that Upload chooses, followed by the format.
        Upload(screen, "CHANGE_ME_UPLOAD_PASSWORD", "Ussd7", "Ussd7App", "RR")
        Assert.Equal("Delhi *123*<mobileno>*<amt>#", CStr(Scalar("select group_concat(circle, ' ', SmsFormat) from recharge_setting.ussdsetting where UssdApplication='Ussd7App'")))

        ' The format is overwritten locally, so the download must restore the uploaded value.
        Exec("update ussdsetting set SMSFormat='old' where SettingName='Ussd7'")
        Download(screen, "Ussd7", "Ussd7App", "RR")
        Assert.Equal("*123*<mobileno>*<amt>#", CStr(Scalar("select SMSFormat from ussdsetting where SettingName='Ussd7'")))

        ' Row 0 is the only setting. Clicking it before delete empties the table and removes the
        ' dictionary key.
        screen.dgsms.CurrentRowIndex = 0
        Raise(screen.dgsms, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from ussdsetting")))
        Assert.False(UssdSettingDictionary.ContainsKey("ussd7+ussd7app+rr"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AUssdStkSettingIsSavedUploadedWithItsDynamicFlagDownloadedAndDeleted()
        Exec("delete from ussdstksetting")
        Exec("delete from recharge_setting.ussdstksetting where UssdApplication='Stk7App'")
        Exec("insert ignore into globalservice values ('Stk7App', 'K7', 0, 0, 0, 0, 0)")
        Dim screen As New frmUssdStkSetting
        screen.Show()
        Dim format As TextBox = CType(screen.Controls.Find("txtsmsformat", True).Single(), TextBox)
        screen.cmdadd.PerformClick()
        screen.cmbSettingName.Text = "Stk7"
        screen.cmbsimapp.Text = "Stk7App"
        screen.cmbapptype.Text = "RR"
        format.Text = "*444#"
        screen.txtMenuTag.Text = "Recharge"
        ' A checked Dynamic box is stored as 1. AllowedAmtt, which is left empty on the screen,
        ' must come out as "*".
        screen.chkDynamic.Checked = True
        screen.cmdsave.PerformClick()
        Dim saved As DictUssdStkSetting = CType(UssdStkSettingDictionary("stk7+stk7app+rr"), DictUssdStkSetting)
        ' String.Join of the four fields must give format, menu tag, the dynamic flag 1 and the
        ' allowed amounts "*".
        Assert.Equal("*444# Recharge 1 *", String.Join(" ", saved.SMSFormatt, saved.MenuTagg, saved.DynamicActivee, saved.AllowedAmtt))
        screen.cmdadd.PerformClick()
        Raise(screen.cmbSettingName, "OnDropDown")
        screen.cmbSettingName.SelectedItem = "Stk7"
        Assert.Equal("*444# Recharge", format.Text & " " & screen.txtMenuTag.Text)
        screen.cmdcancel.PerformClick()

        Upload(screen, "CHANGE_ME_UPLOAD_PASSWORD", "Stk7", "Stk7App", "RR")
        ' The second upload is answered No, and the last message must start with "ClientName".
        ' Answer is then restored to Yes for later steps.
        Answer = DialogResult.No
        screen.btnUp.PerformClick()
        Answer = DialogResult.Yes
        Assert.StartsWith("ClientName", Messages.Last())
        ' The dynamic flag must reach the central row as 1, after the circle and the format.
        Assert.Equal("Delhi *444# 1", CStr(Scalar("select group_concat(circle, ' ', SmsFormat, ' ', DynamicActive) from recharge_setting.ussdstksetting where UssdApplication='Stk7App'")))

        ' As in the other settings, the local format is overwritten so that only the download can
        ' bring "*444#" back.
        Exec("update ussdstksetting set SMSFormat='old' where SettingName='Stk7'")
        Download(screen, "Stk7", "Stk7App", "RR")
        Assert.Equal("*444#", CStr(Scalar("select SMSFormat from ussdstksetting where SettingName='Stk7'")))

        screen.dgsms.CurrentRowIndex = 0
        Raise(screen.dgsms, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from ussdstksetting")))
        Assert.False(UssdStkSettingDictionary.ContainsKey("stk7+stk7app+rr"))
        screen.Close()
    End Sub
    ''' <summary>The SIM, USSD and USSD-STK screens' upload panel: behind its password, the chosen setting goes to the central table.</summary>
    Private Shared Sub Upload(ByVal screen As Form, ByVal password As String, ByVal setting As String, ByVal app As String, ByVal type As String)
        ' c finds a control by name anywhere on the form and returns it as Object, so Text and
        ' PerformClick bind late. Index 0 throws if no control has the name. The steps follow the
        ' screen: open the panel, enter the password, pick the setting, application, type and
        ' circle, then upload.
        Dim c As Func(Of String, Object) = Function(name) screen.Controls.Find(name, True)(0)
        c("btnUpload").PerformClick()
        c("txtWalkInPword").Text = password
        c("btnWalkInEnter").PerformClick()
        c("cmbSettingName1").Text = setting
        c("cmbsimapp1").Text = app
        c("cmbapptype1").Text = type
        c("cmbCircle").Text = "Delhi"
        c("btnUp").PerformClick()
    End Sub

    ''' <summary>The same screens' download panel: the newest central row of the application and type is ticked and written onto the local setting.</summary>
    Private Shared Sub Download(ByVal screen As Form, ByVal setting As String, ByVal app As String, ByVal type As String)
        ' Opens the download panel and filters by application, type and setting. btnDwn lists the
        ' central rows; the first grid cell of row 0 is ticked, and the last click copies that row
        ' onto the local setting.
        Dim c As Func(Of String, Object) = Function(name) screen.Controls.Find(name, True)(0)
        c("btnDwnld").PerformClick()
        c("cmbsimapp2").Text = app
        c("cmbapptype2").Text = type
        c("cmbSettingName2").Text = setting
        c("btnDwn").PerformClick()
        c("dgvSetting")(0, 0).Value = True
        c("btnDownlaodSetting").PerformClick()
    End Sub

    <Fact>
    Public Sub UploadSettingSendsTheSettingsOfEveryRunningChannelToTheCentralTables()
        ' Four channels each name a setting kind in SimSms and list applications with their types
        ' in SimApp, all under setting Up7. Channel31 lists two types, RR and STV.
        Exec("delete from cominfo where Channel in ('Channel30', 'Channel31', 'Channel32', 'Channel33')")
        Exec("insert into cominfo (Channel, SimSms, SimApp, SettingName) values ('Channel30', 'Sim', '(Up7Sim)', 'Up7'), ('Channel31', 'Ussd', '(Up7Ussd RR,Up7Ussd STV)', 'Up7'), ('Channel32', 'UssdStk', '(Up7Stk RR)', 'Up7'), ('Channel33', 'Sms', '(Up7Sms RR)', 'Up7')")
        Exec("delete from rechargeparamsetting where Channel='Channel30'")
        ' The positional row gives Channel30 its entry in rechargeparamsetting.
        Exec("insert into rechargeparamsetting values ('Channel30', 1, 0, 0, 0, 0)")
        Exec("delete from simsetting where SettingName='Up7'")
        Exec("delete from ussdsetting where SettingName='Up7'")
        Exec("delete from ussdstksetting where SettingName='Up7'")
        Exec("delete from smssetting where SettingName='Up7'")
        ' The local settings are inserted positionally under Up7. The SIM and USSD settings each
        ' have an RR row and an STV row.
        Exec("insert into simsetting values ('Up7', 'Up7Sim', 'RR', 'SIMSENDER', '0', '*'), ('Up7', 'Up7Sim', 'STV', 'SIMSENDER', '0', '*')")
        Exec("insert into ussdsetting values ('Up7', 'Up7Ussd', 'RR', '*1#', 'U', '0'), ('Up7', 'Up7Ussd', 'STV', '*2#', 'U', '0')")
        Exec("insert into smssetting values ('Up7', 'Up7Sms', 'RR', 'R <mobileno>', '5555', 'SMS7')")
        Exec("insert into ussdstksetting values ('Up7', 'Up7Stk', 'RR', '*3#', 'U', '0', 'Amt', 'Menu', '*', 0, '*', '*', '*', '*', '*', '*', '*', 0)")
        ' Clearing the circle's RR and STV rows in every central table lets each group_concat
        ' below see only what this upload writes.
        For Each table As String In {"simsetting", "ussdsetting", "ussdstksetting", "smssetting"}
            Exec("delete from recharge_setting." & table & " where AppType in ('RR', 'STV') and circle='Assam'")
        Next
        ' The rows went in by SQL and not through the screens, so the dictionaries are rebuilt
        ' before the upload reads them.
        ObjFunction.LoadAllDictionaries()
        Dim screen As New frmUploadSetting
        screen.Show()
        screen.txtWalkInPword.Text = "wrong"
        screen.btnWalkInEnter.PerformClick()
        Assert.Equal("Wrong Password", screen.lblWalkInWrong.Text)
        screen.txtWalkInPword.Text = "CHANGE_ME"
        screen.btnWalkInEnter.PerformClick()
        screen.cmbCircle.Text = "Assam"
        ' thread_flag marks channels 30 to 33 as running for the upload. The flags are cleared
        ' afterwards because they are shared state that other tests would see.
        For channel As Integer = 30 To 33
            thread_flag(channel) = True
        Next
        screen.btnUpload.PerformClick()
        For channel As Integer = 30 To 33
            thread_flag(channel) = False
        Next
        ' The message lists a channel once per uploaded setting. Channel31 appears twice because
        ' its SimApp names both RR and STV.
        Assert.Equal("Setting Uploaded of " & vbNewLine & "Channel30" & vbNewLine & "Channel31" & vbNewLine & "Channel31" & vbNewLine & "Channel32" & vbNewLine & "Channel33" & vbNewLine, Messages.Last())
        ' Only the RR SIM row is expected in the central table, even though the local table also
        ' holds an STV row for Up7Sim.
        Assert.Equal("Up7Sim RR SIMSENDER", CStr(Scalar("select group_concat(SimApplication, ' ', AppType, ' ', SenderId) from recharge_setting.simsetting where circle='Assam'")))
        Assert.Equal("*1# *2#", CStr(Scalar("select group_concat(SmsFormat order by AppType separator ' ') from recharge_setting.ussdsetting where circle='Assam'")))
        Assert.Equal("*3# Menu", CStr(Scalar("select concat(SmsFormat, ' ', MenuTag) from recharge_setting.ussdstksetting where circle='Assam'")))
        Assert.Equal("5555 SMS7", CStr(Scalar("select concat(SmsTo, ' ', SmsFrom) from recharge_setting.smssetting where circle='Assam'")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub ARechargeApiSettingIsSavedCopiedFromItsSettingNameEditedAndDeletedWithItsDictionary()
        Exec("delete from rechargeapisetting")
        Exec("insert ignore into globalservice values ('Api7App', 'A7', 0, 0, 0, 0, 0)")
        Dim screen As New frmRechargeApi
        screen.Show()
        screen.cmdadd.PerformClick()
        ' The setting name, application and type make up the dictionary key api7+api7app+rr.
        screen.cmbSettingName.Text = "Api7"
        screen.cmbsimapp.Text = "Api7App"
        screen.cmbapptype.Text = "RR"
        screen.cmbRechLogic.Text = "CyberPlate"
        screen.txtUrl.Text = "http://localhost/r?m=<mobileno>&a=<amt>"
        screen.cmdsave.PerformClick()
        Assert.Equal("CyberPlate", CType(ApiSettingDictionary("api7+api7app+rr"), DictRechargeApi).Logicc)

        ' A new add that picks the saved setting name copies its URL and logic. Changing only the
        ' type to STV and saving then creates a second row with the copied logic.
        screen.cmdadd.PerformClick()
        Raise(screen.cmbSettingName, "OnDropDown")
        screen.cmbSettingName.SelectedItem = "Api7"
        Assert.Equal("http://localhost/r?m=<mobileno>&a=<amt>", screen.txtUrl.Text)
        screen.cmbapptype.Text = "STV"
        screen.cmdsave.PerformClick()
        Assert.Equal("CyberPlate", CType(ApiSettingDictionary("api7+api7app+stv"), DictRechargeApi).Logicc)

        ' The grid lists RR before STV, so row index 1 is the STV setting. The edit must change
        ' only that row, so the type-ordered group_concat shows RR's logic followed by the new
        ' one.
        screen.dgsms.CurrentRowIndex = 1
        Raise(screen.dgsms, "OnClick")
        screen.cmdedit.PerformClick()
        screen.cmbRechLogic.Text = "JoinLogic"
        screen.cmdsave.PerformClick()
        Assert.Equal("JoinLogic", CType(ApiSettingDictionary("api7+api7app+stv"), DictRechargeApi).Logicc)
        Assert.Equal("CyberPlate JoinLogic", CStr(Scalar("select group_concat(Logic order by AppType separator ' ') from rechargeapisetting")))

        ' Deleting row 1 again targets STV, leaving only the RR row and no STV dictionary key.
        screen.dgsms.CurrentRowIndex = 1
        Raise(screen.dgsms, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal("RR", CStr(Scalar("select group_concat(AppType) from rechargeapisetting")))
        Assert.False(ApiSettingDictionary.ContainsKey("api7+api7app+stv"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AMessageParserRuleIsSavedOnceThenParsesRepliesUntilItIsEditedLoadedAndDeleted()
        ' Only this service's rules are cleared, and insert ignore makes Parse7 a known service.
        Exec("delete from messageparser where Service='Parse7'")
        Exec("insert ignore into globalservice values ('Parse7', 'P7', 0, 0, 0, 0, 0)")
        Dim screen As New frmMessageParser
        screen.Show()
        ' Two adds for the same service: the first stores the grammar with <amt> and <mobileno>,
        ' and the second is refused with "Record Already Exist.".
        For Each grammar As String In {"Recharge of <amt> to <mobileno> done", "second"}
            screen.cmdadd.PerformClick()
            screen.cmbsimapp.Text = "Parse7"
            screen.txtSuccessGram.Text = grammar
            screen.txtFailGram.Text = "Failed for <mobileno>"
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Record Already Exist.", Messages.Last())
        ' The placeholders pull the amount and mobile number out of the reply. The result must
        ' begin with "success", the mobile number and then the amount (50); only this prefix is
        ' checked.
        Assert.StartsWith("success 9876543210 50 ", ObjFunction.ChckDictionary("parse7", "Recharge of 50 to 9876543210 done"))
        ' The refused add keeps its input until it is cancelled.
        Assert.Equal("second", screen.txtSuccessGram.Text)
        screen.cmdcancel.PerformClick()

        screen.cmbsimapp.Text = "Parse7"
        ' Edit picks the rule by the service typed in cmbsimapp. The new success grammar reorders
        ' the fields, and 60 is still read as the amount.
        screen.cmdedit.PerformClick()
        screen.txtSuccessGram.Text = "Done <mobileno> Rs <amt>"
        screen.cmdsave.PerformClick()
        Assert.StartsWith("success 9876543210 60 ", ObjFunction.ChckDictionary("parse7", "Done 9876543210 Rs 60"))
        ' The fail grammar is changed only in the table. cmdLoad2Dict rebuilds the dictionary, so
        ' the new fail grammar turns a rejection into "failed" followed by the mobile number.
        Exec("update messageparser set FailGrammer='Rejected <mobileno>' where Service='Parse7'")
        screen.cmdLoad2Dict.PerformClick()
        Assert.StartsWith("failed 9876543210 ", ObjFunction.ChckDictionary("parse7", "Rejected 9876543210"))

        screen.cmbsimapp.Text = "Parse7"
        screen.cmddelete.PerformClick()
        ' Once the rule is deleted, no grammar matches and ChckDictionary returns an empty string.
        Assert.Equal("", ObjFunction.ChckDictionary("parse7", "Done 9876543210 Rs 60"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AnApiFailTemplateNeedsItsFieldsIsSavedEditedFromTheGridAndDeletedAndParsesReplies()
        ' Both parser tables are emptied so that the counts and group_concat below see only this
        ' test's row.
        Exec("delete from success_message")
        Exec("delete from fail_message")
        Dim screen As New frmApiParser
        screen.Show()
        ' With the fail option chosen, the template is stored in fail_message.
        screen.rdbFail.Checked = True
        screen.cmdadd.PerformClick()
        screen.txtMsg.Text = "Recharge to <mobileno> of <amt> failed|retry"
        ' With no sender, the save is refused with the message asserted next. Adding a sender and
        ' channel lets the second save through.
        screen.cmdsave.PerformClick()
        Assert.Equal("Please Enter Sender", Messages.Last())
        screen.txtSender.Text = "API7"
        screen.cmbChannel.Text = "Channel2"
        screen.cmdsave.PerformClick()
        ' The "|" typed in the template is stored as "&". The response check then matches a reply
        ' against the stored text and returns failed, the mobile, the amount, and the sender with
        ' "fail".
        Assert.Equal("Recharge to <mobileno> of <amt> failed&retry", CStr(Scalar("select message from fail_message where sender='API7'")))
        Assert.Equal("failed 9800000007 30       API7 fail", ObjFunction.Check_Brasatix_Response("Recharge to 9800000007 of 30 failed&retry"))

        ' Setting CurrentCell and raising OnCellClick for column 1 of row 0 loads that template
        ' into the fields for the edit.
        screen.dgParser.CurrentCell = screen.dgParser(1, 0)
        Raise(screen.dgParser, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
        screen.cmdedit.PerformClick()
        screen.txtMsg.Text = "Failed <mobileno>"
        screen.cmdsave.PerformClick()
        Assert.Equal("Failed <mobileno>", CStr(Scalar("select group_concat(message) from fail_message")))

        Raise(screen.dgParser, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from fail_message")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AGeneralResponseRouteIsSavedOnceLoadedFromTheGridEditedAndDeleted()
        Exec("delete from generalresponse")
        Dim screen As New frmGeneralApiResponseSeeting
        screen.Show()
        ' The same keyword is added with channels 5 and 6. The second add is refused, so only
        ' channel 5 is stored, as the grid click then shows.
        For Each channel As String In {"5", "6"}
            screen.cmdadd.PerformClick()
            screen.txtKeyWord.Text = "Key7"
            screen.txtChannelNo.Text = channel
            screen.txtApiFrom.Text = "gateway7"
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Record Already Exist.", Messages.Last())
        screen.cmdcancel.PerformClick()
        screen.dgsim.CurrentRowIndex = 0
        Raise(screen.dgsim, "OnClick")
        Assert.Equal("5", screen.txtChannelNo.Text)
        screen.cmdedit.PerformClick()
        screen.txtChannelNo.Text = "8"
        screen.cmdsave.PerformClick()
        ' After the edit, the table holds one row with channel 8 beside the unchanged keyword and
        ' source.
        Assert.Equal("Key7 8 gateway7", CStr(Scalar("select group_concat(concat_ws(' ', keyword, channelno, ApiFrom)) from generalresponse")))
        Raise(screen.dgsim, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from generalresponse")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AdvancedSettingsOpenBehindTheMasterPasswordAndSaveTheEditedGridIntoTheDictionary()
        Exec("delete from globalsettings where KeyName like 'Adv7%'")
        ' Two keys are inserted by SQL, and ChckGlobalSettings loads them into GlobalSettingDict
        ' so that the removal can also be checked there.
        Exec("insert into globalsettings (KeyName, Val) values ('Adv7', 'before'), ('Adv7gone', 'x')")
        ObjFunction.ChckGlobalSettings()
        ' The test writes its own MasterPword into the common app-data registry. The right
        ' password on the screen then opens the grid.
        Application.CommonAppDataRegistry.SetValue("MasterPword", "master7")
        Dim screen As New frmAdvCommonSetting
        screen.Show()
        screen.txtPword.Text = "wrong"
        screen.btnEnter.PerformClick()
        Assert.Equal("Wrong Password", screen.lblWrong.Text)
        ' A wrong password shows the label and keeps the grid hidden.
        Assert.False(screen.DataGridView1.Visible)
        screen.txtPword.Text = "master7"
        screen.btnEnter.PerformClick()
        Dim row As DataGridViewRow = screen.DataGridView1.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("KeyName").Value) = "Adv7")
        ' OnCellClick on column 2 of the Adv7 row comes before the Val change.
        Raise(screen.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(2, row.Index))
        row.Cells("Val").Value = "after"
        screen.DataGridView1.ClearSelection()
        screen.DataGridView1.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("KeyName").Value) = "Adv7gone").Selected = True
        ' The Delete key, raised with only Adv7gone selected, removes that row. The save must then
        ' write Adv7's new value and drop Adv7gone from both the table and the dictionary.
        Raise(screen.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        screen.btnSave.PerformClick()
        Assert.Equal("after", CStr(Scalar("select Val from globalsettings where KeyName='Adv7'")))
        Assert.Equal("after", CType(GlobalSettingDict("Adv7"), DictCommonSettings).Vall)
        Assert.Equal(0L, CLng(Scalar("select count(*) from globalsettings where KeyName='Adv7gone'")))
        Assert.False(GlobalSettingDict.ContainsKey("Adv7gone"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub BackupSettingsAreSavedArmTheirTimersAndTakeBackUpWritesTheCsvAndPostsToTheServer()
        ' A unique folder per run means the CSV file count below sees only this backup.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "backup" & Guid.NewGuid().ToString("N"))
        Dim screen As New frmBackup
        screen.Show()
        screen.txtsfile1.Text = "/var/backups/"
        screen.txtMySql.Text = "mysqldump recharge"
        ' The first tab saves the backup path and dump command. The screen reopened at the end
        ' must show both again, which proves they were stored.
        screen.btnSave.PerformClick()
        screen.TabControl1.SelectedTab = screen.TabPage2
        screen.txtCsv.Text = folder
        screen.txtCsvMinute.Text = "5"
        screen.checkActive.Checked = True
        ' With Active checked, btnCsv saves the folder and minutes and arms CsvTimer at minutes
        ' times 60000 ms, so 5 minutes gives 300000.
        screen.btnCsv.PerformClick()
        Assert.True(MainForm.CsvTimer.Enabled)
        Assert.Equal(300000, MainForm.CsvTimer.Interval)
        Assert.Equal(folder, CType(GlobalSettingDict("CsvPath"), DictCommonSettings).Vall)
        ' Zero minutes is turned away before it is saved, and the timer keeps its interval.
        screen.txtCsvMinute.Text = "0"
        screen.btnCsv.PerformClick()
        ' UserInfoTime must still read 5 and the timer still 300000 after the refused zero.
        Assert.Equal("5 300000", CType(GlobalSettingDict("UserInfoTime"), DictCommonSettings).Vall & " " & MainForm.CsvTimer.Interval)
        screen.txtCsvMinute.Text = "5"
        ' BackUp must write exactly one "UserInfo *.csv" file somewhere under the chosen folder.
        screen.cmdBackUp.PerformClick()
        Assert.Equal("BackUp Completed", Messages.Last())
        Assert.Single(IO.Directory.GetFiles(folder, "UserInfo *.csv", IO.SearchOption.AllDirectories))
        ' Unchecking Active and saving again must disarm CsvTimer.
        screen.checkActive.Checked = False
        screen.btnCsv.PerformClick()
        Assert.False(MainForm.CsvTimer.Enabled)
        screen.TabControl1.SelectedTab = screen.TabPage3
        Using server As New TestHttpServer
            ' The URL tab arms ServerUploadTimer at 2 times 60000 = 120000 ms. Unchecking stops
            ' it, and btnServerBackUp must still send exactly one request to /users.
            screen.txtMultiUrl.Text = server.Url & "users"
            screen.txtUrlMin.Text = "2"
            screen.ckhUrlAct.Checked = True
            screen.Button3.PerformClick()
            Assert.Equal(120000, MainForm.ServerUploadTimer.Interval)
            screen.ckhUrlAct.Checked = False
            screen.Button3.PerformClick()
            Assert.False(MainForm.ServerUploadTimer.Enabled)
            screen.btnServerBackUp.PerformClick()
            Assert.Equal("/users", server.Requests.Single())
        End Using
        screen.Close()
        Dim reopened As New frmBackup
        reopened.Show()
        Assert.Equal("/var/backups/ mysqldump recharge", reopened.txtsfile1.Text & " " & reopened.txtMySql.Text)
        reopened.Close()
    End Sub
    <Fact>
    Public Sub PortSettingStoresTheChannelsSerialSettingsAndAppliesThemToAll()
        Exec("delete from comportsetting")
        ' The one row stores parity, stop bits and handshake as "index:Enum.Member" strings. With
        ' only Channel2 present, the screen opens showing its baud rate.
        Exec("insert into comportsetting values ('Channel2', '115200', '0:Parity.None', '8', '1:StopBits.One', '2:Handshake.RequestToSend')")
        Dim screen As New frmPortSetting
        screen.Show()
        Assert.Equal("115200", screen.cmbbaud.Text)
        screen.cmbbaud.Text = "9600"
        screen.cmbparity.Text = "2:Parity.Even"
        ' Save writes the shown channel, so a fresh screen must read back 9600 and even parity.
        screen.cmdsave.PerformClick()
        screen.Close()
        screen = New frmPortSetting
        screen.Show()
        Assert.Equal("9600 2:Parity.Even", screen.cmbbaud.Text & " " & screen.cmbparity.Text)
        screen.cmbdatabits.Text = "7"
        ' Apply writes the baud rate and data bits to every channel. The assertion expects a
        ' Channel1 row beside Channel2, both with 9600 and 7.
        screen.cmdapply.PerformClick()
        Assert.Equal("Channel1 9600 7,Channel2 9600 7", CStr(Scalar("select group_concat(concat_ws(' ', Comport, BaudRate, DataBits) order by Comport) from comportsetting")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AnAllowedIpIsAddedOnceEditedFromTheGridAndDeletedAndCheckIpIsStored()
        Exec("delete from ipaddressinfo")
        Dim screen As New frmIPAdress
        screen.Show()
        Dim ip As TextBox = CType(screen.Controls.Find("txtip", True).Single(), TextBox)
        ' The same address is added twice, and the second add is refused with the message asserted
        ' below.
        For i As Integer = 1 To 2
            screen.cmdadd.PerformClick()
            ip.Text = "10.0.0.7"
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Ip address already Exist", Messages.Last())
        screen.dgip.CurrentRowIndex = 0
        Raise(screen.dgip, "OnClick")
        screen.cmdedit.PerformClick()
        ip.Text = "10.0.0.8"
        screen.cmdsave.PerformClick()
        Assert.Equal("10.0.0.8", CStr(Scalar("select group_concat(ipaddress) from ipaddressinfo")))
        Raise(screen.dgip, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from ipaddressinfo")))
        screen.cmdadd.PerformClick()
        ' Flipping chkip from CheckIP's current value must store the new flag under CheckIP in
        ' globalsettings. The stored text is compared with CheckIP.ToString to show that the flag
        ' follows the box.
        screen.chkip.Checked = Not CheckIP
        Assert.Equal(CheckIP.ToString(), CStr(Scalar("select Val from globalsettings where KeyName='CheckIP'")))
        ' The box is unchecked before closing so that CheckIP does not stay set for later tests.
        screen.chkip.Checked = False
        screen.Close()
    End Sub
    <Fact>
    Public Sub APreRechargeUssdIsSavedOnceEditedFromTheGridAndDeletedWithItsDictionary()
        Exec("insert ignore into globalservice values ('Pre7App', 'R7', 0, 0, 0, 0, 0)")
        ' One service serves both screens. Each helper run clears its own table first.
        PreUssdScreen(New PreUssdSetting, "preussdsetting", PreUssdDict)
        PreUssdScreen(New frmPreUssdStk, "preussdstksetting", PreUssdDictStk)
    End Sub

    ''' <summary>PreUssdSetting and frmPreUssdStk have the same fields and steps over their own table and dictionary.</summary>
    Private Shared Sub PreUssdScreen(ByVal screen As Form, ByVal table As String, ByVal dictionary As Dictionary(Of String, Object))
        ' c returns controls as Object, so Text, Checked and PerformClick bind late. Raise needs a
        ' Control, so c's result is cast for it. The dictionary values are also read late-bound.
        Exec("delete from " & table)
        screen.Show()
        Dim c As Func(Of String, Object) = Function(name) screen.Controls.Find(name, True)(0)
        ' add fills one record and saves it. Calling it with RR twice makes the second save, with
        ' 20, a duplicate that is refused.
        Dim add = Sub(appType As String, amount As String)
                      c("cmdadd").PerformClick()
                      c("cmbsimapp").Text = "Pre7App"
                      c("cmbapptype").Text = appType
                      c("txtsmsformat").Text = "*121#"
                      c("txtRechargeAmt").Text = amount
                      c("chkUssdAct").Checked = True
                      c("cmdsave").PerformClick()
                  End Sub
        add("RR", "10")
        add("RR", "20")
        ' The key is application plus type in lower case, without a setting name. The refused
        ' second add leaves amount 10 in the dictionary.
        Assert.Equal("Record Already Exist.", Messages.Last())
        Assert.Equal("*121# 10 True", String.Join(" ", dictionary("pre7app+rr").UssdFormatt, dictionary("pre7app+rr").RechargeAmtt, dictionary("pre7app+rr").UssdActivee))
        c("cmdcancel").PerformClick()
        c("dgsms").CurrentRowIndex = 0
        Raise(CType(c("dgsms"), Control), "OnClick")
        c("cmdedit").PerformClick()
        ' Unchecking the active box in an edit must turn UssdActivee into "False".
        c("chkUssdAct").Checked = False
        c("cmdsave").PerformClick()
        Assert.Equal("False", dictionary("pre7app+rr").UssdActivee)
        ' The STV record becomes grid row 1, so deleting row 1 leaves only RR in the table and
        ' drops pre7app+stv.
        add("STV", "30")
        c("dgsms").CurrentRowIndex = 1
        Raise(CType(c("dgsms"), Control), "OnClick")
        c("cmddelete").PerformClick()
        Assert.Equal("RR", CStr(Scalar("select group_concat(AppType) from " & table)))
        Assert.False(dictionary.ContainsKey("pre7app+stv"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AQuantumRuleGetsItsDefaultsIsSavedOnceEditedFromTheGridAndDeletedWithItsDictionary()
        Exec("delete from quantum")
        Exec("insert ignore into globalservice values ('Qua7App', 'Q7', 0, 0, 0, 0, 0)")
        Dim screen As New frmQuantum
        screen.Show()
        For i As Integer = 1 To 2
            screen.cmdadd.PerformClick()
            screen.cmbsimapp.Text = "Qua7App"
            screen.cmbapptype.Text = "RR"
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Record Already Exist.", Messages.Last())
        Dim rule As DictCheckQuantum = CType(CheckQuantumDictionary("qua7app+rr"), DictCheckQuantum)
        ' With only the application and type entered, the saved rule takes defaults: min 0, max
        ' 9999, "*" for both quantum lists, and 0 for MinMobb and MaxMobb.
        Assert.Equal("0 9999 * * 0 0", String.Join(" ", rule.Minn, rule.Maxx, rule.AllowedQuantumm, rule.NotAllowedQuantumm, rule.MinMobb, rule.MaxMobb))
        screen.cmdcancel.PerformClick()
        screen.dgsim.CurrentRowIndex = 0
        Raise(screen.dgsim, "OnClick")
        screen.cmdedit.PerformClick()
        screen.txtMinAmt.Text = "10"
        screen.txtAllwdAmt.Text = "10,20"
        screen.cmdsave.PerformClick()
        rule = CType(CheckQuantumDictionary("qua7app+rr"), DictCheckQuantum)
        ' After the edit, min becomes 10 and the allowed list 10,20, while the untouched max keeps
        ' 9999.
        Assert.Equal("10 9999 10,20", String.Join(" ", rule.Minn, rule.Maxx, rule.AllowedQuantumm))
        Raise(screen.dgsim, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from quantum")))
        Assert.False(CheckQuantumDictionary.ContainsKey("qua7app+rr"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AServiceDownFlagIsSavedForEachCheckedServiceOnceEditedAndDeletedWithItsDictionary()
        Exec("delete from service_down")
        Exec("insert ignore into globalservice values ('Down7A', 'D7A', 0, 0, 0, 0, 0), ('Down7B', 'D7B', 0, 0, 0, 0, 0)")
        AddUser("DownUser7", "9800000077", "admin")
        Dim screen As New frmService_Down
        screen.Show()
        ' Both services are checked, and each is saved as its own row. On the second pass every
        ' one is refused, and the last message names Down7B.
        For i As Integer = 1 To 2
            screen.cmdadd.PerformClick()
            screen.cmbUser.Text = "DownUser7"
            screen.cmbapptype.Text = "RR"
            screen.chkLstsimtool.SetItemChecked(screen.chkLstsimtool.Items.IndexOf("Down7A"), True)
            screen.chkLstsimtool.SetItemChecked(screen.chkLstsimtool.Items.IndexOf("Down7B"), True)
            screen.chkSurChrgeAct.Checked = True
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Down7B+RR+DownUser7 Record Already Exist.", Messages.Last())
        ' The key is user, service and type in lower case.
        Assert.Equal("True", CType(Service_Down_Dictionary("downuser7+down7b+rr"), DictService_Down).Activee)
        screen.cmdcancel.PerformClick()
        ' Row 0 is Down7A, so the edit turns its flag to False and the delete leaves only Down7B.
        screen.dgsms.CurrentRowIndex = 0
        Raise(screen.dgsms, "OnClick")
        screen.cmdedit.PerformClick()
        screen.chkSurChrgeAct.Checked = False
        screen.cmdsave.PerformClick()
        Assert.Equal("False", CType(Service_Down_Dictionary("downuser7+down7a+rr"), DictService_Down).Activee)
        Raise(screen.dgsms, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal("Down7B", CStr(Scalar("select group_concat(Service) from service_down")))
        Assert.False(Service_Down_Dictionary.ContainsKey("downuser7+down7a+rr"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub APersonalNotificationIsSavedOnceForADealerEditedToGtalkAndDeletedWithItsDictionary()
        Exec("delete from personalnotification")
        AddUser("notify7", "9800000078", "admin")
        Dim screen As New frmPersonalizeNotification
        screen.Show()
        For i As Integer = 1 To 2
            screen.cmdadd.PerformClick()
            ' The same dealer is saved twice, and the second save is refused with "UserName
            ' already Exists.".
            screen.cmbDealer.SelectedItem = "notify7"
            screen.txtApiSuccess.Text = "http://localhost/ok?m=<mobileno>"
            screen.txtApiFail.Text = "http://localhost/fail"
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("UserName already Exists.", Messages.Last())
        ' With the two URLs given, the stored source is "Api". The edit below switches the source
        ' radio button and must change Sourcee.
        Assert.Equal("Api", CType(CheckPersonalNotification("notify7"), DictPersonalNotification).Sourcee)
        screen.cmdcancel.PerformClick()
        screen.dguserNdealer.CurrentRowIndex = 0
        Raise(screen.dguserNdealer, "OnClick")
        screen.cmdedit.PerformClick()
        screen.rdbGtalk.Checked = True
        screen.cmdsave.PerformClick()
        Assert.Equal("Gtalk", CType(CheckPersonalNotification("notify7"), DictPersonalNotification).Sourcee)
        Raise(screen.dguserNdealer, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from personalnotification")))
        Assert.False(CheckPersonalNotification.ContainsKey("notify7"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AnOfferIsSavedOnceEditedFromTheGridAndDeletedWithBothItsDictionaries()
        Exec("delete from offersettings")
        Exec("insert ignore into globalservice values ('Offer7App', 'O7', 0, 0, 0, 0, 0)")
        Dim screen As New frmOfferSettings
        screen.Show()
        Dim offer As TextBox = CType(screen.Controls.Find("txtoffer", True).Single(), TextBox)
        For i As Integer = 1 To 2
            screen.cmdadd.PerformClick()
            screen.cmbsimapp.Text = "Offer7App"
            screen.txtshortcode.Text = "OF7"
            offer.Text = "Rs 49 pack"
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Record Already Exist.", Messages.Last())
        ' The offer is kept in two dictionaries: one by lower-cased application, one by
        ' lower-cased short code. The short-code one is read here.
        Assert.Equal("Rs 49 pack", CType(OfferShortCodeDictionary("of7"), DictOfferShortCode).Offerr)
        screen.cmdcancel.PerformClick()
        screen.dgsim.CurrentRowIndex = 0
        Raise(screen.dgsim, "OnClick")
        screen.cmdedit.PerformClick()
        offer.Text = "Rs 99 pack"
        screen.cmdsave.PerformClick()
        ' The edit must update the offer text in both dictionaries, and the delete must remove
        ' both keys.
        Assert.Equal("Rs 99 pack", CType(OfferSettingDictionary("offer7app"), DictOffer).Offerr)
        Assert.Equal("Rs 99 pack", CType(OfferShortCodeDictionary("of7"), DictOfferShortCode).Offerr)
        Raise(screen.dgsim, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from offersettings")))
        Assert.False(OfferSettingDictionary.ContainsKey("offer7app") OrElse OfferShortCodeDictionary.ContainsKey("of7"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub BalanceCapsOfTheThreeTiersAreSavedAndShownAgain()
        Dim screen As New frmBalanceCap
        screen.Show()
        screen.txtDistributor.Text = "50000"
        screen.txtDelaer.Text = "20000"
        screen.txtUser.Text = "5000"
        screen.btnSave.PerformClick()
        screen.Close()
        ' Each tier is stored as a row keyed by TypeName, with the balance to two decimals. The
        ' assertion orders the rows by name.
        Assert.Equal("Dealer 20000.00,Distributor 50000.00,User 5000.00", CStr(Scalar("select group_concat(concat_ws(' ', TypeName, Balance) order by TypeName) from balancecap")))
        screen = New frmBalanceCap
        screen.Show()
        ' A fresh screen must load the three caps back, shown with two decimals.
        Assert.Equal("50000.00 20000.00 5000.00", String.Join(" ", screen.txtDistributor.Text, screen.txtDelaer.Text, screen.txtUser.Text))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AMessengerSettingIsSavedOnceCopiedFromItsSettingNameEditedAndDeletedWithItsDictionary()
        ' One application serves both messenger screens. Each helper run clears its own table
        ' first.
        Exec("insert ignore into globalservice values ('Chat7App', 'C7', 0, 0, 0, 0, 0)")
        MessengerSettingScreen(New frmYahooSetting, "yahoosetting", YahooSettingDictionary)
        MessengerSettingScreen(New frmFbSetting, "fbsetting", FbSettingDictionary)
    End Sub

    ''' <summary>frmYahooSetting and frmFbSetting have the same fields and steps over their own table and dictionary.</summary>
    Private Shared Sub MessengerSettingScreen(ByVal screen As Form, ByVal table As String, ByVal dictionary As Dictionary(Of String, Object))
        ' The steps match PreUssdScreen: late-bound controls, a refused duplicate, an STV record
        ' copied from the saved setting name, then an edit and a delete of grid row 1.
        Exec("delete from " & table)
        screen.Show()
        Dim c As Func(Of String, Object) = Function(name) screen.Controls.Find(name, True)(0)
        For i As Integer = 1 To 2
            c("cmdadd").PerformClick()
            c("cmbSettingName").Text = "Chat7"
            c("cmbsimapp").Text = "Chat7App"
            c("cmbapptype").Text = "RR"
            c("txtsmsformat").Text = "RC <mobileno> <amt>"
            c("txtsmsto").Text = "bot7"
            c("cmdsave").PerformClick()
        Next
        Assert.Equal("Record Already Exist.", Messages.Last())
        Assert.Equal("bot7", dictionary("chat7+chat7app+rr").SMSToo)
        c("cmdcancel").PerformClick()
        ' A new add that picks the saved name copies its format and recipient, so only the type
        ' changes to STV before the save.
        c("cmdadd").PerformClick()
        Raise(CType(c("cmbSettingName"), Control), "OnDropDown")
        c("cmbSettingName").SelectedItem = "Chat7"
        c("cmbapptype").Text = "STV"
        c("cmdsave").PerformClick()
        Assert.Equal("RC <mobileno> <amt>", dictionary("chat7+chat7app+stv").SMSFormatt)
        ' Row 1 is the STV record, so the edit changes its recipient to bot8 and the delete leaves
        ' only RR.
        c("dgsms").CurrentRowIndex = 1
        Raise(CType(c("dgsms"), Control), "OnClick")
        c("cmdedit").PerformClick()
        c("txtsmsto").Text = "bot8"
        c("cmdsave").PerformClick()
        Assert.Equal("bot8", dictionary("chat7+chat7app+stv").SMSToo)
        c("dgsms").CurrentRowIndex = 1
        Raise(CType(c("dgsms"), Control), "OnClick")
        c("cmddelete").PerformClick()
        Assert.Equal("RR", CStr(Scalar("select group_concat(AppType) from " & table)))
        Assert.False(dictionary.ContainsKey("chat7+chat7app+stv"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub ARechargeGatewayAccountIsSavedOnceCopiedFromItsSettingNameEditedAndDeletedWithItsDictionary()
        Exec("delete from zalnolio")
        Exec("insert ignore into globalservice values ('Rg7App', 'G7', 0, 0, 0, 0, 0)")
        Dim screen As New frmZalnoLio
        screen.Show()
        ' The same setting is saved twice, and the second save is refused. The dictionary key is
        ' setting, application and type in lower case.
        For i As Integer = 1 To 2
            screen.cmdadd.PerformClick()
            screen.cmbSettingName.Text = "Rg7"
            screen.cmbsimapp.Text = "Rg7App"
            screen.cmbapptype.Text = "RR"
            screen.txtName.Text = "agent7"
            screen.txtmob.Text = "9800000079"
            screen.txtPin.Text = "7777"
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Record Already Exist.", Messages.Last())
        Assert.Equal("agent7", CType(RgSettingDictionary("rg7+rg7app+rr"), DictZalnoLio).RgNamee)
        screen.cmdcancel.PerformClick()
        screen.cmdadd.PerformClick()
        ' Picking the saved name in a new add fills in the mobile number. The save with STV then
        ' adds a second row that the edit and delete reach as grid row 1.
        Raise(screen.cmbSettingName, "OnDropDown")
        screen.cmbSettingName.SelectedItem = "Rg7"
        Assert.Equal("9800000079", screen.txtmob.Text)
        screen.cmbapptype.Text = "STV"
        screen.cmdsave.PerformClick()
        screen.dgsms.CurrentRowIndex = 1
        Raise(screen.dgsms, "OnClick")
        screen.cmdedit.PerformClick()
        screen.txtPin.Text = "8888"
        screen.cmdsave.PerformClick()
        Assert.Equal("8888", CType(RgSettingDictionary("rg7+rg7app+stv"), DictZalnoLio).RgPinn)
        screen.dgsms.CurrentRowIndex = 1
        Raise(screen.dgsms, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal("RR", CStr(Scalar("select group_concat(AppType) from zalnolio")))
        Assert.False(RgSettingDictionary.ContainsKey("rg7+rg7app+stv"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub ASurchargeIsSavedForEachCheckedServiceOnceEditedAndDeletedAndPricesTheSale()
        Exec("delete from surplus")
        Exec("insert ignore into globalservice values ('Sur7A', 'S7A', 0, 0, 0, 0, 0), ('Sur7B', 'S7B', 0, 0, 0, 0, 0)")
        AddUser("SurUser7", "9800000080", "admin")
        Dim screen As New frmSurPlus
        screen.Show()
        ' Two services are checked, with a 2.5% surcharge, and each is stored as a row. The second
        ' pass reports every duplicate in turn, so the first service's notice is third from the
        ' end of Messages.
        For i As Integer = 1 To 2
            screen.cmdadd.PerformClick()
            screen.cmbUser.Text = "SurUser7"
            screen.cmbapptype.Text = "RR"
            screen.chkLstsimtool.SetItemChecked(screen.chkLstsimtool.Items.IndexOf("Sur7A"), True)
            screen.chkLstsimtool.SetItemChecked(screen.chkLstsimtool.Items.IndexOf("Sur7B"), True)
            screen.rdbPer.Checked = True
            screen.txtComission.Text = "2.5%"
            screen.chkSurChrgeAct.Checked = True
            screen.cmdsave.PerformClick()
        Next
        Assert.StartsWith("Sur7A+RR+SurUser7 Record Already Exist.", Messages(Messages.Count - 3))
        ' The 2.5 percent on 100 gives 102.5. The test expects 0 for an amount of 5.
        Assert.Equal(102.5D, ObjFunction.SurPlus("sur7a", "rr", 100, "SurUser7"))
        Assert.Equal(0D, ObjFunction.SurPlus("sur7a", "rr", 5, "SurUser7"))
        screen.cmdcancel.PerformClick()
        screen.dgsms.CurrentRowIndex = 0
        Raise(screen.dgsms, "OnClick")
        screen.cmdedit.PerformClick()
        ' The edit switches to flat and 5, so 100 costs 105.
        screen.rdbFlat.Checked = True
        screen.txtComission.Text = "5"
        screen.cmdsave.PerformClick()
        Assert.Equal(105D, ObjFunction.SurPlus("sur7a", "rr", 100, "SurUser7"))
        screen.dgsms.CurrentRowIndex = 0
        Raise(screen.dgsms, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal("Sur7B", CStr(Scalar("select group_concat(Service) from surplus")))
        ' Once the Sur7A row is deleted, its price comes back as 0 and only Sur7B stays in the
        ' table.
        Assert.Equal(0D, ObjFunction.SurPlus("sur7a", "rr", 100, "SurUser7"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub DmtSurchargeBandsAreSavedOnceEachEditedAndDeletedAndPriceTheTransfer()
        Exec("delete from surplus_dmt")
        Exec("insert ignore into globalservice values ('Dmt7A', 'M7A', 0, 0, 0, 0, 0)")
        AddUser("DmtUser7", "9800000081", "admin")
        Dim screen As New frmSurPlus_DMT
        screen.Show()
        ' There are three bands: 10 to 1000 at a flat 5, 1001 to 5000 at 1 percent, and that
        ' second band again at 2 percent. The repeat is refused, and its notice is second from the
        ' end.
        For Each band As String() In {New String() {"10", "1000", "5"}, New String() {"1001", "5000", "1"}, New String() {"1001", "5000", "2"}}
            screen.cmdadd.PerformClick()
            screen.cmbUser.Text = "DmtUser7"
            screen.cmbapptype.Text = "BP"
            screen.chkLstsimtool.SetItemChecked(screen.chkLstsimtool.Items.IndexOf("Dmt7A"), True)
            screen.txtMinAmnt.Text = band(0)
            screen.txtMaxAmnt.Text = band(1)
            screen.txtComission.Text = band(2)
            If band(0) = "10" Then screen.rdbFlat.Checked = True Else screen.rdbPer.Checked = True
            screen.chkSurChrgeAct.Checked = True
            screen.cmdsave.PerformClick()
        Next
        Assert.StartsWith("Dmt7A+BP+DmtUser7 Record Already Exist.", Messages(Messages.Count - 2))
        ' This key keeps the user name's own case, DmtUser7, while the service and type are
        ' lower-cased.
        Assert.Equal("True", CType(DMT_SurPlusDictionary("DmtUser7+dmt7a+bp"), DictSurPlus_DMT).Activee)
        ' An amount of 500 lies in the flat band: 500 + 5 = 505. An amount of 2000 lies in the
        ' percent band at the stored 1 percent: 2000 + 20 = 2020.
        Assert.Equal("505 2020", ObjFunction.DMT_SurPlus("Dmt7A", "BP", 500, "DmtUser7") & " " & ObjFunction.DMT_SurPlus("Dmt7A", "BP", 2000, "DmtUser7"))
        screen.cmdcancel.PerformClick()
        screen.dgsms.CurrentRowIndex = 0
        Raise(screen.dgsms, "OnClick")
        screen.cmdedit.PerformClick()
        ' Row 0 is the flat band, now 7 with max 900. So 500 costs 507, and 950 falls in no band,
        ' which gives 0.
        screen.txtComission.Text = "7"
        screen.txtMaxAmnt.Text = "900"
        screen.cmdsave.PerformClick()
        Assert.Equal("507 0", ObjFunction.DMT_SurPlus("Dmt7A", "BP", 500, "DmtUser7") & " " & ObjFunction.DMT_SurPlus("Dmt7A", "BP", 950, "DmtUser7"))
        screen.dgsms.CurrentRowIndex = 0
        Raise(screen.dgsms, "OnClick")
        screen.cmddelete.PerformClick()
        ' After the flat band is deleted, 500 gives 0, while 2000 still gives 2020 from the
        ' remaining band.
        Assert.Equal("0 2020", ObjFunction.DMT_SurPlus("Dmt7A", "BP", 500, "DmtUser7") & " " & ObjFunction.DMT_SurPlus("Dmt7A", "BP", 2000, "DmtUser7"))
        Assert.False(DMT_SurPlusDictionary.ContainsKey("DmtUser7+dmt7a+bp"))
        screen.Close()
    End Sub
    <Fact>
    Public Sub AnExtraCommissionIsSavedForEachCheckedServiceOnceEditedAndDeletedUnderTheUsersOwnName()
        Exec("delete from extracommision")
        Exec("insert ignore into globalservice values ('Ext7A', 'E7A', 0, 0, 0, 0, 0)")
        AddUser("ExtUser7", "9800000082", "admin")
        Dim screen As New frmExtraCommision
        screen.Show()
        ' The same user, service and type are saved twice, and the duplicate notice is second from
        ' the end of Messages.
        For i As Integer = 1 To 2
            screen.cmdadd.PerformClick()
            screen.cmbUser.Text = "ExtUser7"
            screen.cmbapptype.Text = "RR"
            screen.chkLstsimtool.SetItemChecked(screen.chkLstsimtool.Items.IndexOf("Ext7A"), True)
            screen.rdbPer.Checked = True
            screen.txtComission.Text = "3"
            screen.chkSurChrgeAct.Checked = True
            screen.cmdsave.PerformClick()
        Next
        Assert.Equal("Ext7A+RR+ExtUser7 Record Already Exist.", Messages(Messages.Count - 2))
        ' The dictionaries are rebuilt before the rule is read. The key keeps the user name's
        ' case, as in the DMT surcharge.
        ObjFunction.LoadAllDictionaries()
        Dim rule As DictExtraCommision = CType(ExtraCommDictionary("ExtUser7+ext7a+rr"), DictExtraCommision)
        ' The quantum, which is left unset, is stored as "*".
        Assert.Equal("3 * True", String.Join(" ", rule.Commisionn, rule.Quantumm, rule.Activee))
        screen.cmdcancel.PerformClick()
        screen.dgsms.CurrentRowIndex = 0
        Raise(screen.dgsms, "OnClick")
        screen.cmdedit.PerformClick()
        screen.txtComission.Text = "4"
        screen.cmdsave.PerformClick()
        Assert.Equal("4", CType(ExtraCommDictionary("ExtUser7+ext7a+rr"), DictExtraCommision).Commisionn)
        ' After the edit to 4 percent, the extra commission takes 4 off 100, giving 96.
        Assert.Equal(96D, CDec(ObjFunction.ExtraCommision("Ext7A", "RR", 100, "ExtUser7")))
        Raise(screen.dgsms, "OnClick")
        screen.cmddelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from extracommision")))
        Assert.False(ExtraCommDictionary.ContainsKey("ExtUser7+ext7a+rr"))
        screen.Close()
    End Sub
End Class
