''' <summary>The Notification worker that frmMain starts: each route delivers a recharge's result and marks its Notify row read.</summary>
Public Class NotificationTests
    Public Sub New()
        TestDb.Start()
    End Sub

    Private Shared Sub Setting(ByVal key As String, ByVal value As String)
        ' @p0 is the key and @p1 the value. UpdateChckGlobalSettings is called after the update so
        ' running code sees the new value.
        Exec("update GlobalSettings set Val=@p1 where KeyName=@p0", key, value)
        ObjFunction.UpdateChckGlobalSettings(key)
    End Sub

    ''' <summary>A recharge of the user that turned to the status, and its unread Notify row.</summary>
    Private Shared Sub Recharge(ByVal autoNo As Integer, ByVal status As String, ByVal source As String, ByVal user As String)
        ' The arguments map in order to @p0..@p3: AutoNo, status, source, user. Notices are built
        ' from the amount 20, mobile 9877777777 and TransID OP1.
        Exec("insert into rechargetable (AutoNo, Service, SerType, Amount, Channel, Status, TransID, ClientTransID, SMSText, SimBalance, UserName, Source, RechargeMobileNo, CurTime) values (@p0, 'airtel', 'RR', 20, 'Channel1', @p1, 'OP1', 'CL1', 'msg', '500', @p3, @p2, '9877777777', now())", autoNo, status, source, user)
        ' An unread notify row (ReadMsg false, empty Response) is what the worker picks up and
        ' later marks read.
        Exec("insert into notify values (@p0, false, '')", autoNo)
    End Sub

    ''' <summary>Waits for the worker to mark the row read; returns its Response.</summary>
    Private Shared Function Notified(ByVal autoNo As Integer) As String
        ' Waits up to 200 × 100 ms = 20 s, pumping UI messages. It returns "not notified" on
        ' timeout so the assert shows a readable mismatch.
        For i As Integer = 1 To 200
            If CBool(Scalar("select ReadMsg from notify where AutoNo=@p0", autoNo)) Then Return CStr(Scalar("select Response from notify where AutoNo=@p0", autoNo))
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Next
        Return "not notified"
    End Function

    <Fact>
    Public Sub ApiCallbackGoesToApi2ForSuccess()
        Using callback As New TestHttpServer With {.Reply = "received", .KeepAlive = True}
            Setting("NotifyVia", "api")
            ' <txid> takes the AutoNo, <mob> the mobile, <amt> the amount and <optxid> the
            ' TransID. For 901 that gives /ok?tx=901&mob=9877777777&amt=20&op=OP1.
            Setting("API2", callback.Url & "ok?tx=<txid>&mob=<mob>&amt=<amt>&op=<optxid>")
            Try
                ' Five recharges go through one after another, each awaited before the next is
                ' inserted. The server keeps its connections alive between them.
                For Each autoNo As Integer In {901, 9012, 9013, 9014, 9015}
                    Recharge(autoNo, "Success", "api", "admin")
                    Assert.Equal("received", Notified(autoNo))
                Next
                ' The trailing "&" in "tx=901&" keeps 9012 to 9015 from matching, because their
                ' queries also begin with "tx=901".
                Assert.Equal("/ok?tx=901&mob=9877777777&amt=20&op=OP1", callback.Requests.Single(Function(r) r.Contains("tx=901&")))
            Finally
                ' NotifyVia is put back to "Sms" even if an assert fails, so other tests keep the
                ' default route.
                Setting("NotifyVia", "Sms")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AnSmsRechargeIsNotifiedThroughTheGatewayUrl()
        AddUser("smsretailer", "9166666666", "admin", 75)
        Using gateway As New TestHttpServer With {.Reply = "gateway ok"}
            InternetUrl4rmSettting = gateway.Url & "send?to=<mobileno>&text=<message>"
            Recharge(902, "Failed", "sms", "smsretailer")
            Assert.Equal("gateway ok", Notified(902))
            ' The notice goes to the retailer's mobile, and its text starts with the service, the
            ' recharged mobile, the amount and the status in capitals.
            Assert.StartsWith("/send?to=9166666666&text=airtel 9877777777 Rs 20 FAILED", gateway.Requests.Single(Function(r) r.Contains("to=9166666666&")))
            ' A user with no contact entry: the row is marked read, so it does not hold up the rows after it.
            Recharge(9021, "Success", "sms", "nocontactuser")
            Assert.Equal("Could not send because contact details are not found.", Notified(9021))
        End Using
    End Sub

    <Fact>
    Public Sub AGtalkRechargeIsNotifiedThroughTheLoggedInGtalkAccount()
        AddUser("gtalkretailer", "9155555555", "admin", 75)
        Exec("update userinfo set Email='retailer@localhost' where UName='gtalkretailer'")
        ObjFunction.UpdateUsersDict("9155555555", "gtalkretailer")
        ' The server is created with the password the account below logs in with.
        Using server As New TestXmppServer("secret")
            MainForm.TabControl1.SelectedTab = MainForm.TabLogin
            MainForm.txtGtalkId.Text = "seller"
            MainForm.txtGtalkPwd.Text = "secret"
            MainForm.txtGtalkServer.Text = "localhost"
            MainForm.btnGtalkConnect.PerformClick()
            ' Polls for GtalkLogin for up to 10 s without pumping messages. The assert after it
            ' reports a login that never came.
            For i As Integer = 1 To 100
                If GtalkLogin Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(GtalkLogin)
            Recharge(903, "Success", "gtalk", "gtalkretailer")
            ' The Response records the address taken from the user's Email. The server is expected
            ' to see exactly one message, addressed there and carrying the recharge text.
            Assert.Equal("Send to Id-->retailer@localhost", Notified(903))
            Dim message As String = server.Messages.Single()
            Assert.Contains("to='retailer@localhost'", message)
            Assert.Contains("airtel 9877777777 Rs 20 SUCCESS TRID OP1", message)
            MainForm.btnGtalkDisconnect.PerformClick()
            ' GtalkLogin is checked straight after the click, so disconnect is expected to clear
            ' it before returning.
            Assert.False(GtalkLogin)
        End Using
    End Sub
End Class
