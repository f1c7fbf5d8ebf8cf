''' <summary>The positional inserts of the main screens, as the screens write them, against the shipped schema.</summary>
Public Class SchemaTests
    Public Sub New()
        TestDb.Start()
    End Sub

    Private Shared Sub Insert(ByVal connection As String, ByVal sql As String, ByVal ParamArray values As Object())
        Using cn As New MySqlConnection(connection)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Assert.Equal(1, cmd.ExecuteNonQuery())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SettingScreensInsertsFitTheirTables()
        Dim c As String = ConStr
        Insert(c, "insert into simsetting values (@p0,@p1,@p2,@p3,@p4,@p5)", "s1", "airtel", "RR", "AIRTEL", "1", "*")
        Insert(c, "insert into ussdsetting values (@p0,@p1,@p2,@p3,@p4,@p5)", "s1", "airtel", "RR", "*121#", "121", "1")
        Insert(c, "insert into ussdstksetting values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16,@p17)", "s1", "airtel", "RR", "f", "121", "1", "a", "m", "o", True, "*", "*", "*", "*", "*", "*", "*", False)
        Insert(c, "insert into Yahoosetting values (@p0,@p1,@p2,@p3,@p4,@p5)", "s1", "airtel", "RR", "f", "to", "from")
        Insert(c, "insert into Fbsetting values (@p0,@p1,@p2,@p3,@p4,@p5)", "s1", "airtel", "RR", "f", "to", "from")
        Insert(c, "insert into RechargeApiSetting values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)", "s1", "airtel", "RR", "Brasatix", "http://127.0.0.1/", "u", "p", "api")
        Insert(c, "insert into zalnolio values (@p0,@p1,@p2,@p3,@p4,@p5,@p6)", "s1", "airtel", "RR", "rg", "9000000001", "1234", "from")
        Insert(c, "insert into MessageParser values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)", "airtel", "g", "m", "p", "g", "m", "p", "g", "m", "p")
        Insert(c, "insert into generalresponse values (@p0,@p1,@p2)", "ok", "1", "api")
        Insert(c, "insert into PreUssdSetting values (@p0,@p1,@p2,@p3,@p4,@p5)", "airtel", "RR", "*1#", "1", "10", True)
        Insert(c, "insert into PreUssdStkSetting values (@p0,@p1,@p2,@p3,@p4,@p5)", "airtel", "RR", "*1#", "1", "10", True)
        Insert(c, "insert into presms values (@p0,@p1,@p2,@p3,@p4,@p5)", "airtel", "RR", "f", "to", "10", True)
        Insert(c, "insert into Quantum values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)", "airtel", "RR", "10", "1000", "*", "*", "10", "10")
        Insert(c, "insert into service_down values (@p0,@p1,@p2,@p3)", "admin", "airtel", "RR", True)
        Insert(c, "insert into Fail_Key values (@p0)", "failed")
        Insert(c, "insert into offersettings values (@p0,@p1,@p2)", "airtel", "121", "offer")
        Insert(c, "insert into GlobalService values (@p0,@p1,0,0,0,0,0)", "airtel", "AT")
        Insert(c, "insert into ipaddressinfo values (@p0 )", "127.0.0.1")
        Insert(c, "insert into backup values(@p0,@p1)", "/tmp", "mysqldump")
        Insert(c, "insert into extra_message_parser values (@p0,@p1,@p2,@p3)", "1", "airtel", "1", "0")
        Insert(c, "insert into offer_cross_check_active values (@p0,1)", "airtel")
        Insert(c, "insert into ReProcess values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16)", "Channel1", True, False, "5", "5", "1", "1", False, "5", "1", True, "5", "1", False, "5", "1", True)
        Insert(c, "insert into PurchaseSettings values (@p0,@p1)", "9000000002", "purchase")
        Insert(c, "insert into incometable values (@p0,@p1,@p2,@p3)", "airtel", "RR", 2.5, 3)
    End Sub

    <Fact>
    Public Sub CommissionAndLedgerInsertsFitTheirTables()
        Dim c As String = ConStr
        Insert(c, "insert into surplus values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8)", "admin", "airtel", "RR", True, False, "5", 10, 1000, True)
        Insert(c, "insert into SurPlus_DMT values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8)", "admin", "airtel", "RR", True, False, "5", 10, 1000, True)
        Insert(c, "insert into extracommision values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)", "admin", "airtel", "RR", True, False, "2", "*", True)
        Insert(c, "Insert into CrDrDetail values(@p0,'-','Cash','Balance',@p1,@p2,'-',@p3,@p4,@p5,@p6,'Manually','127.0.0.1',@p7,'*','*','*')", 9001, 100, "admin", 0, 100, 0, 0, Now)
    End Sub

    <Fact>
    Public Sub RechargeInboxAndNotifyInsertsFitTheirTables()
        Dim c As String = ConStr
        Insert(c, "insert into notify values (9001, false, '' )")
        Insert(c, "insert into received values(@p0,@p1,@p2,@p3,@p4,False)", 9001, "9000000003", "Recharge done", Now.ToString("yyyy-MM-dd HH:mm:ss"), "Channel1")
    End Sub

    <Fact>
    Public Sub CentralSettingsUploadsFitTheCentralTables()
        Dim c As String = connectString
        Insert(c, "insert into simsetting values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8)", "CC1", "client", "circle", Now, "airtel", "RR", "AIRTEL", "1", "*")
        Insert(c, "insert into ussdsetting values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8)", "CC1", "client", "circle", Now, "airtel", "RR", "*1#", "121", "1")
        Insert(c, "insert into smssetting values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8)", "CC1", "client", "circle", Now, "airtel", "RR", "f", "to", "from")
        Insert(c, "insert into ussdstksetting values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,'*','*',@p15,@p16)", "CC1", "client", "circle", Now, "airtel", "RR", "f", "121", "1", "a", "m", "o", True, "*", "*", "*", "*")
    End Sub
End Class
