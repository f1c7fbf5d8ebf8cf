Imports MySql.Data.MySqlClient

Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

#Region "Dictionary loaders"

    ''' <summary>
    ''' Reads the rows of a query on its own connection and puts each into the dictionary under the
    ''' key that makeKey gives, removing an older entry of that key first. Arguments become @p0, @p1….
    ''' </summary>
    Private Sub LoadRows(ByVal query As String, ByVal dict As Dictionary(Of String, Object), ByVal makeKey As Func(Of MySqlDataReader, String), ByVal makeRow As Func(Of MySqlDataReader, Object), ByVal ParamArray values As Object())
        ' Any failure while opening, reading or building a row ends the load. Rows already put in
        ' the dictionary stay there, and the error is logged to ErrorLogTab rather than passed to
        ' the caller.
        Try
            ' Each call opens its own connection and disposes of it at the end, so no connection
            ' is shared between loads.
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand(query, cn)
                    ' Values are matched by position: the first extra argument binds to @p0, the
                    ' second to @p1. The argument order must follow the placeholders in the query,
                    ' not the order of the key columns.
                    For i As Integer = 0 To values.Length - 1
                        ' A Nothing argument is sent as an empty string. The filter then matches
                        ' rows whose column holds empty text, not rows where it is NULL.
                        cmd.Parameters.AddWithValue("@p" & i, If(values(i), ""))
                    Next
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        ' If the query returns no rows, the dictionary is left as it was. A
                        ' targeted reload of a deleted row therefore keeps the old entry unless
                        ' the caller removes it first.
                        Do While dr.Read
                            ' The key and the row are built outside the lock, so the lock covers
                            ' only the two dictionary calls.
                            Dim DictKey As String = makeKey(dr)
                            Dim row As Object = makeRow(dr)
                            ' The lock is taken on the dictionary object itself. Other code must
                            ' lock that same object for this replacement to look atomic to it.
                            SyncLock dict
                                ' Remove on a missing key does nothing, so Remove followed by Add
                                ' works as add-or-replace. If the query returns two rows with the
                                ' same key, the later row wins.
                                dict.Remove(DictKey)
                                dict.Add(DictKey, row)
                            End SyncLock
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Each entry is prepended, so the newest error sits at the top: the timestamp, message
            ' and stack trace, then a line break.
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ' The separator is inserted after the entry, at position 0, so it ends up above that
            ' entry and opens it when the log is read top down.
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>The key of a row: the named columns, lower-cased and joined with "+".</summary>
    Private Shared Function KeyOf(ByVal ParamArray cols As String()) As Func(Of MySqlDataReader, String)
        ' Each named column is converted to text and lower-cased before joining, and a NULL column
        ' gives an empty part. For settingname "Pause", simapplication "Airtel" and apptype
        ' "PrePaid", the key is "pause+airtel+prepaid". Lookups must lower-case their parts the
        ' same way.
        Return Function(dr) String.Join("+", cols.Select(Function(c) LCase(dr(c).ToString)))
    End Function

    ''' <summary>Fills every dictionary that the jobs read and that no other loader fills.</summary>
    Sub LoadAllDictionaries()
        ' Global settings and fail keys load first through their own methods, which can also be
        ' called alone.
        ChckGlobalSettings()
        Fail_Key()
        ' Users are keyed by MobileNo exactly as stored, with no lower-casing, unlike the
        ' KeyOf-keyed tables below.
        LoadRows("select * from userinfo", UserDetailDictionary, Function(dr) dr("MobileNo").ToString, AddressOf UserRow)
        ' The two pre-USSD tables share the key shape and the row builder; only the table, the
        ' dictionary and the row type passed as T differ.
        LoadRows("select * from PreUssdSetting", PreUssdDict, KeyOf("UssdApplication", "AppType"), AddressOf PreUssdRow(Of DictPreUssd))
        LoadRows("select * from PreUssdStkSetting", PreUssdDictStk, KeyOf("UssdApplication", "AppType"), AddressOf PreUssdRow(Of DictPreUssdStk))
        LoadRows("select * from ReProcess", ReprocessDict, KeyOf("ChannelId"), AddressOf ReProcessRow)
        ' The key order is settingname, then application, then apptype. The Update methods below
        ' take their arguments in a different order.
        LoadRows("select * from simsetting", SimSettingDictionary, KeyOf("settingname", "simapplication", "apptype"), AddressOf SimSettingRow)
        LoadRows("select * from ussdsetting", UssdSettingDictionary, KeyOf("settingname", "ussdapplication", "apptype"), AddressOf UssdSettingRow)
        LoadRows("select * from ussdstksetting", UssdStkSettingDictionary, KeyOf("settingname", "ussdapplication", "apptype"), AddressOf UssdStkSettingRow)
        LoadRows("select * from Yahoosetting", YahooSettingDictionary, KeyOf("settingname", "smsapplication", "apptype"), AddressOf MessengerSettingRow(Of DictYahooSetting))
        LoadRows("select * from Fbsetting", FbSettingDictionary, KeyOf("settingname", "smsapplication", "apptype"), AddressOf MessengerSettingRow(Of DictFbSetting))
        LoadRows("select * from smssetting", SmsSettingDictionary, KeyOf("settingname", "smsapplication", "apptype"), AddressOf MessengerSettingRow(Of DictSmsSetting))
        LoadRows("select * from RechargeApiSetting", ApiSettingDictionary, KeyOf("settingname", "smsapplication", "apptype"), AddressOf ApiSettingRow)
        LoadRows("select * from zalnolio", RgSettingDictionary, KeyOf("settingname", "service", "apptype"), AddressOf RgSettingRow)
        LoadRows("select * from Quantum", CheckQuantumDictionary, KeyOf("ServiceApplication", "AppType"), AddressOf QuantumRow)
        ' GlobalService is read twice into two dictionaries, one keyed by Service and one by
        ' ShortName, so a service can be found by either name.
        LoadRows("select * from GlobalService", GlobalServiceDict, KeyOf("Service"), AddressOf GlobalServiceRow)
        LoadRows("select * from GlobalService", GlobalServiceShortNameDict, KeyOf("ShortName"), AddressOf GlobalServiceShortNameRow)
        ' In service_down the user comes first in the key, so each entry holds one user's state
        ' for one service and apptype.
        LoadRows("select * from service_down", Service_Down_Dictionary, KeyOf("user", "service", "apptype"), AddressOf Service_DownRow)
        LoadRows("select * from offer_cross_check_active", Offer_Cross_Check_Active_Dictionary, KeyOf("service"), AddressOf Offer_Cross_Check_ActiveRow)
        ' Here User keeps its stored case while Service and AppType are lower-cased.
        ' ExtraCommision below builds its lookup key the same way, so the two must change
        ' together.
        LoadRows("select * from ExtraCommision", ExtraCommDictionary, Function(dr) dr("User").ToString & "+" & LCase(dr("Service").ToString) & "+" & LCase(dr("AppType").ToString), AddressOf ExtraCommRow)
        ' Only the global settings are rebuilt from empty. For every other table these loads add
        ' or replace entries, and an entry whose row has left the table stays in its dictionary.
        LoadRows("select * from offer_commission", Offer_Commission_Dictionary, KeyOf("Service"), AddressOf Offer_CommissionRow)
    End Sub

    Sub UpdateOffer_Commission(ByVal service As String)
        ' Removing the lower-cased service first lets a row deleted from offer_commission drop out
        ' of the dictionary. Readers see the service missing until the reload below adds it back.
        SyncLock Offer_Commission_Dictionary
            ' The key is lower-cased here to match what KeyOf("Service") produces.
            Offer_Commission_Dictionary.Remove(LCase(service))
        End SyncLock
        ' The query filters on Service as given, while the stored key comes from the column value
        ' lower-cased.
        LoadRows("select * from offer_commission where Service=@p0", Offer_Commission_Dictionary, KeyOf("Service"), AddressOf Offer_CommissionRow, service)
    End Sub

    ''' <summary>Loads the whole table into a new dictionary, which then takes GlobalSettingDict's place.</summary>
    Sub ChckGlobalSettings()
        ' The new dictionary is filled on the side, so readers of GlobalSettingDict never see it
        ' emptied or half loaded.
        Dim fresh As New Dictionary(Of String, Object)
        LoadRows("select * from GlobalSettings", fresh, Function(dr) dr("KeyName").ToString, AddressOf GlobalSettingRow)
        ' Replacing the reference drops settings that were removed from the table. LoadRows logs
        ' errors rather than throwing, so after a failed read the rows loaded before the failure
        ' still replace the whole set.
        GlobalSettingDict = fresh
    End Sub

    Sub UpdateChckGlobalSettings(ByVal key As String)
        ' Unlike the full load, this edits the live dictionary in place under its lock. The key is
        ' KeyName as stored, not lower-cased, and a deleted KeyName keeps its old entry.
        LoadRows("select * from GlobalSettings where KeyName=@p0", GlobalSettingDict, Function(dr) dr("KeyName").ToString, AddressOf GlobalSettingRow, key)
    End Sub

    Sub Fail_Key()
        ' The key is the lower-cased Keyy, while the row keeps the original text in Fail_Keyy.
        LoadRows("select * from Fail_Key", Fail_KeyDictionary, KeyOf("Keyy"), Function(dr) New DictFail_Key With {.Fail_Keyy = dr("Keyy").ToString})
    End Sub

    ''' <summary>Reloads one user into UserDetailDictionary (by mobile) and ModifyUserDictionary and NotifyUserDetailDictionary (by user name).</summary>
    Sub UpdateUsersDict(ByVal mob As String, ByVal uname As String)
        ' The three reloads are separate queries, and mob and uname are not checked to belong to
        ' the same user. If a user's mobile number changed, the entry under the old number
        ' remains.
        LoadRows("select * from userinfo where MobileNo=@p0", UserDetailDictionary, Function(dr) dr("MobileNo").ToString, AddressOf UserRow, mob)
        ' ModifyUserDictionary and NotifyUserDetailDictionary are keyed by UName in its stored
        ' case.
        LoadRows("select * from userinfo where UName=@p0", ModifyUserDictionary, Function(dr) dr("UName").ToString, AddressOf ModifyUserRow, uname)
        LoadRows("select * from userinfo where UName=@p0", NotifyUserDetailDictionary, Function(dr) dr("UName").ToString, AddressOf NotifyUserRow, uname)
    End Sub

    Sub UpdPreUssdSetting(ByVal app As String, ByVal apptype As String)
        ' app binds to @p0 and apptype to @p1, following the where clause.
        LoadRows("select * from PreUssdSetting where UssdApplication=@p0 and AppType=@p1", PreUssdDict, KeyOf("UssdApplication", "AppType"), AddressOf PreUssdRow(Of DictPreUssd), app, apptype)
    End Sub

    Sub UpdPreUssdSettingStk(ByVal app As String, ByVal apptype As String)
        LoadRows("select * from PreUssdStkSetting where UssdApplication=@p0 and AppType=@p1", PreUssdDictStk, KeyOf("UssdApplication", "AppType"), AddressOf PreUssdRow(Of DictPreUssdStk), app, apptype)
    End Sub

    Sub UpdReprocess(ByVal channelId As String)
        LoadRows("select * from ReProcess where ChannelId=@p0", ReprocessDict, KeyOf("ChannelId"), AddressOf ReProcessRow, channelId)
    End Sub

    Sub UpdateSimSettingDict(ByVal app As String, ByVal apptype As String, ByVal setting As String)
        ' Arguments come in as application, apptype, setting and bind in that order to @p0, @p1
        ' and @p2, while the key begins with settingname. UpdateSimSettingDict("Airtel",
        ' "PrePaid", "Pause") refreshes the key "pause+airtel+prepaid".
        LoadRows("select * from simsetting where simapplication=@p0 and apptype=@p1 and settingname=@p2", SimSettingDictionary, KeyOf("settingname", "simapplication", "apptype"), AddressOf SimSettingRow, app, apptype, setting)
    End Sub

    Sub UpdateUssdSettingDict(ByVal app As String, ByVal apptype As String, ByVal setting As String)
        ' This updater, and the USSD, Yahoo, Facebook and API updaters below it, use the same
        ' argument order and key shape as UpdateSimSettingDict.
        LoadRows("select * from ussdsetting where ussdapplication=@p0 and apptype=@p1 and settingname=@p2", UssdSettingDictionary, KeyOf("settingname", "ussdapplication", "apptype"), AddressOf UssdSettingRow, app, apptype, setting)
    End Sub

    Sub UpdateUssdStkSettingDict(ByVal app As String, ByVal apptype As String, ByVal setting As String)
        LoadRows("select * from ussdstksetting where ussdapplication=@p0 and apptype=@p1 and settingname=@p2", UssdStkSettingDictionary, KeyOf("settingname", "ussdapplication", "apptype"), AddressOf UssdStkSettingRow, app, apptype, setting)
    End Sub

    Sub UpdateYahooSettingDict(ByVal app As String, ByVal apptype As String, ByVal setting As String)
        LoadRows("select * from Yahoosetting where smsapplication=@p0 and apptype=@p1 and settingname=@p2", YahooSettingDictionary, KeyOf("settingname", "smsapplication", "apptype"), AddressOf MessengerSettingRow(Of DictYahooSetting), app, apptype, setting)
    End Sub

    Sub UpdateFbSettingDict(ByVal app As String, ByVal apptype As String, ByVal setting As String)
        LoadRows("select * from Fbsetting where smsapplication=@p0 and apptype=@p1 and settingname=@p2", FbSettingDictionary, KeyOf("settingname", "smsapplication", "apptype"), AddressOf MessengerSettingRow(Of DictFbSetting), app, apptype, setting)
    End Sub

    Sub UpdateApiSettingDict(ByVal app As String, ByVal apptype As String, ByVal setting As String)
        LoadRows("select * from RechargeApiSetting where smsapplication=@p0 and apptype=@p1 and settingname=@p2", ApiSettingDictionary, KeyOf("settingname", "smsapplication", "apptype"), AddressOf ApiSettingRow, app, apptype, setting)
    End Sub

    Sub UpdateRgSetting(ByVal service As String, ByVal apptype As String, ByVal setting As String)
        ' Here the first argument is a service rather than an application, matching the service
        ' column in this table's key.
        LoadRows("select * from zalnolio where service=@p0 and apptype=@p1 and settingname=@p2", RgSettingDictionary, KeyOf("settingname", "service", "apptype"), AddressOf RgSettingRow, service, apptype, setting)
    End Sub

    Sub UpdateQuantumDict(ByVal app As String, ByVal apptype As String)
        LoadRows("select * from Quantum where ServiceApplication=@p0 and AppType=@p1", CheckQuantumDictionary, KeyOf("ServiceApplication", "AppType"), AddressOf QuantumRow, app, apptype)
    End Sub

    Sub UpdatePreSmsSettingDict(ByVal app As String, ByVal apptype As String)
        ' LoadAllDictionaries does not read presms, so this targeted reload is the only way the
        ' code here fills PreSmsSettingDictionary.
        LoadRows("select * from presms where SmsApplication=@p0 and AppType=@p1", PreSmsSettingDictionary, KeyOf("SmsApplication", "AppType"), AddressOf PreSmsRow, app, apptype)
    End Sub

    Sub UpdateGloablServiceDict(ByVal service As String)
        ' Both reloads select by Service.
        LoadRows("select * from GlobalService where Service=@p0", GlobalServiceDict, KeyOf("Service"), AddressOf GlobalServiceRow, service)
        ' This copy is stored under the row's ShortName. If a service's ShortName changes, the
        ' entry under the old short name stays.
        LoadRows("select * from GlobalService where Service=@p0", GlobalServiceShortNameDict, KeyOf("ShortName"), AddressOf GlobalServiceShortNameRow, service)
    End Sub

    Sub UpdateService_Down(ByVal user As String, ByVal service As String, ByVal apptype As String)
        ' user, service and apptype bind to @p0, @p1 and @p2, the same order as the key.
        LoadRows("select * from service_down where user=@p0 and service=@p1 and apptype=@p2", Service_Down_Dictionary, KeyOf("user", "service", "apptype"), AddressOf Service_DownRow, user, service, apptype)
    End Sub

    Sub UpdateOffer_Cross_Check_Active(ByVal service As String)
        LoadRows("select * from offer_cross_check_active where service=@p0", Offer_Cross_Check_Active_Dictionary, KeyOf("service"), AddressOf Offer_Cross_Check_ActiveRow, service)
    End Sub

    Sub UpdateExtra_Message_Parser(ByVal channelId As String, ByVal service As String)
        ' ChannelId keeps its stored case and Service is lower-cased, so lookups in
        ' Extra_Msg_Parser_Dictionary must build their keys the same way.
        LoadRows("select * from extra_message_parser where ChannelId=@p0 and Service=@p1", Extra_Msg_Parser_Dictionary, Function(dr) dr("ChannelId").ToString & "+" & LCase(dr("Service").ToString), AddressOf Extra_Message_ParserRow, channelId, service)
    End Sub

#End Region

#Region "Dictionary rows"

    Private Function GlobalSettingRow(ByVal dr As MySqlDataReader) As Object
        ' A NULL column becomes empty text because DBNull.ToString returns an empty string. Every
        ' row builder in this region relies on this.
        Return New DictCommonSettings With {.KeyNamee = dr("KeyName").ToString, .Vall = dr("Val").ToString}
    End Function

    Private Function UserRow(ByVal dr As MySqlDataReader) As Object
        Return New DictUserDetail With {.UserNamee = dr("UName").ToString, .Uidd = dr("Uid").ToString, .MobileNumberr = dr("MobileNo").ToString,
            .AlternateMobb = dr("AlternateMob").ToString, .Pinn = dr("Pin").ToString, .Cityy = dr("City").ToString, .Emaill = dr("Email").ToString,
            .Limitt = dr("Limits").ToString, .FailAttemptt = dr("FailAttempt").ToString, .TypeNamee = dr("TypeName").ToString, .Parentt = dr("Parent").ToString,
            .BalanceCapp = dr("BalanceCap").ToString, .IsActivee = dr("IsActive").ToString, .DoAccountingg = dr("DoAccounting").ToString,
            .AllowedServicee = dr("AllowedService").ToString, .Smss = dr("Sms").ToString, .GprsAppp = dr("GprsApp").ToString, .GprsWebb = dr("GprsWeb").ToString,
            .Jsonn = dr("Json").ToString, .Apii = dr("Api").ToString, .Gtalkk = dr("Gtalk").ToString, .NotAllowedServicee = dr("NotAllowedService").ToString,
            .Json_Keyy = dr("Json_Key").ToString, .GprsApp_Keyy = dr("GprsApp_Key").ToString, .Desktop_Keyy = dr("Desktop_Key").ToString, .DMT_Activee = dr("DMT_Active").ToString}
    End Function

    Private Function ModifyUserRow(ByVal dr As MySqlDataReader) As Object
        Return New DictModifyUserDetail With {.UserNamee = dr("UName").ToString, .Uidd = dr("Uid").ToString, .Pinn = dr("Pin").ToString,
            .IsActivee = dr("IsActive").ToString, .Parentt = dr("Parent").ToString, .TypeNamee = dr("TypeName").ToString, .DoAccountingg = dr("DoAccounting").ToString,
            .AllowedServicee = dr("AllowedService").ToString, .NotAllowedServicee = dr("NotAllowedService").ToString}
    End Function

    Private Function NotifyUserRow(ByVal dr As MySqlDataReader) As Object
        Return New DictUserNotify With {.UserNamee = dr("UName").ToString, .Mobilenoo = dr("MobileNo").ToString, .TypeNamee = dr("TypeName").ToString,
            .BalanceCapp = dr("BalanceCap").ToString, .Emaill = dr("Email").ToString}
    End Function

    ''' <summary>PreUssdSetting and PreUssdStkSetting share their columns and their Dict fields.</summary>
    Private Function PreUssdRow(Of T As New)(ByVal dr As MySqlDataReader) As Object
        ' row is typed Object, so the property assignments are bound at run time. T must have all
        ' six properties, or the load ends inside LoadRows with a logged MissingMemberException.
        ' The New constraint lets one builder create either row type.
        Dim row As Object = New T
        row.UssdAppp = dr("UssdApplication").ToString
        row.UssdTypee = dr("AppType").ToString
        row.UssdFormatt = dr("UssdFormat").ToString
        row.pausesettingg = dr("PauseSetting").ToString
        row.RechargeAmtt = dr("RechargeAmt").ToString
        row.UssdActivee = dr("UssdActive").ToString
        Return row
    End Function

    Private Function ReProcessRow(ByVal dr As MySqlDataReader) As Object
        ' Columns are read by position, 0 to 16, so this depends on the column order of ReProcess
        ' under select *. A column added or moved there shifts every field after it.
        Return New DictReProcess With {.ChannelIdd = dr(0).ToString, .Timeoutt = dr(1).ToString, .Inprocesss = dr(2).ToString, .Timeout_Timee = dr(3).ToString,
            .Inprocess_Timee = dr(4).ToString, .Timeout_Bufferrr = dr(5).ToString, .Inprocess_Bufferrr = dr(6).ToString, .InProcess_Faill = dr(7).ToString,
            .InProcess_Fail_Timee = dr(8).ToString, .InProcess_Fail_Bufferrr = dr(9).ToString, .Timeout_Succc = dr(10).ToString, .Timeout_Succ_Timee = dr(11).ToString,
            .Timeout_Succ_Bufferrr = dr(12).ToString, .Timeout_Faill = dr(13).ToString, .Timeout_Fail_Timee = dr(14).ToString, .Timeout_Fail_Bufferrr = dr(15).ToString,
            .Activee = dr(16).ToString}
    End Function

    Private Function SimSettingRow(ByVal dr As MySqlDataReader) As Object
        Return New DictSimSetting With {.SettingNamee = dr("settingname").ToString, .SimApplicationn = dr("simapplication").ToString, .AppTypee = dr("apptype").ToString,
            .SenderIDD = dr("senderid").ToString, .PauseSettingg = dr("pausesetting").ToString, .Stkk = dr("stk").ToString}
    End Function

    Private Function UssdSettingRow(ByVal dr As MySqlDataReader) As Object
        Return New DictUssdSetting With {.SettingNamee = dr("settingname").ToString, .UssdApplicationn = dr("ussdapplication").ToString, .AppTypee = dr("apptype").ToString,
            .SMSFormatt = dr("smsformat").ToString, .SMSFromm = dr("smsfrom").ToString, .PauseSettingg = dr("pausesetting").ToString}
    End Function

    Private Function UssdStkSettingRow(ByVal dr As MySqlDataReader) As Object
        ' Also read by position, 0 to 17. Column 9 is turned into "1" or "0" through CBool; a NULL
        ' there throws and stops the rest of the load.
        Return New DictUssdStkSetting With {.SettingNamee = dr(0).ToString, .UssdApplicationn = dr(1).ToString, .AppTypee = dr(2).ToString, .SMSFormatt = dr(3).ToString,
            .SMSFromm = dr(4).ToString, .PauseSettingg = dr(5).ToString, .AmtTagg = dr(6).ToString, .MenuTagg = dr(7).ToString, .OfferFormatt = dr(8).ToString,
            .DynamicActivee = If(CBool(dr(9)), "1", "0"), .NotAllowedTagg = dr(10).ToString, .SubMenuu = dr(11).ToString, .AllowedAmtt = dr(12).ToString,
            .NotAllowedAmtt = dr(13).ToString, .AllowedKeywordd = dr(14).ToString, .NotAllowedKeywordd = dr(15).ToString, .Regexx = dr(16).ToString,
            .RegexActivee = dr(17).ToString}
    End Function

    ''' <summary>SMS, Yahoo and Facebook settings share their columns and their Dict fields.</summary>
    Private Function MessengerSettingRow(Of T As New)(ByVal dr As MySqlDataReader) As Object
        ' Late bound like PreUssdRow, so each T must have these six properties.
        Dim row As Object = New T
        row.SettingNamee = dr("settingname").ToString
        row.SMSApplicationn = dr("smsapplication").ToString
        row.AppTypee = dr("apptype").ToString
        row.SMSFormatt = dr("smsformat").ToString
        row.SMSToo = dr("smsto").ToString
        row.SMSFromm = dr("smsfrom").ToString
        Return row
    End Function

    Private Function ApiSettingRow(ByVal dr As MySqlDataReader) As Object
        Return New DictRechargeApi With {.SettingNamee = dr("settingname").ToString, .SMSApplicationn = dr("smsapplication").ToString, .AppTypee = dr("apptype").ToString,
            .Logicc = dr("logic").ToString, .Urll = dr("url").ToString, .Unamee = dr("uname").ToString, .Pwordd = dr("pword").ToString, .ApiFromm = dr("apifrom").ToString}
    End Function

    Private Function RgSettingRow(ByVal dr As MySqlDataReader) As Object
        Return New DictZalnoLio With {.SettingNamee = dr("settingname").ToString, .Servicee = dr("service").ToString, .AppTypee = dr("apptype").ToString,
            .RgNamee = dr("rgname").ToString, .RgMobb = dr("rgmob").ToString, .RgPinn = dr("rgpin").ToString, .RgFromm = dr("rgfrom").ToString}
    End Function

    Private Function QuantumRow(ByVal dr As MySqlDataReader) As Object
        ' MinMobb and MaxMobb are filled from the MinMobLength and MaxMobLength columns.
        Return New DictCheckQuantum With {.ServiceApplicationn = dr("ServiceApplication").ToString, .AppTypee = dr("AppType").ToString, .Minn = dr("Min").ToString,
            .Maxx = dr("Max").ToString, .AllowedQuantumm = dr("AllowedQuantum").ToString, .NotAllowedQuantumm = dr("NotAllowedQuantum").ToString,
            .MinMobb = dr("MinMobLength").ToString, .MaxMobb = dr("MaxMobLength").ToString}
    End Function

    Private Function PreSmsRow(ByVal dr As MySqlDataReader) As Object
        Return New DictPreSms With {.SMSApplicationn = dr("SmsApplication").ToString, .AppTypee = dr("AppType").ToString, .SMSFormatt = dr("SMSFormat").ToString,
            .SMSToo = dr("SMSTo").ToString, .RechargeAmtt = dr("RechargeAmt").ToString, .SmsActivee = dr("SmsActive").ToString}
    End Function

    Private Function GlobalServiceRow(ByVal dr As MySqlDataReader) As Object
        ' Read by position, so GlobalService must have Service first and ShortName second,
        ' followed by the five values in this order.
        Return New DictGlobalServices With {.Servicee = dr(0).ToString, .ShortNamee = dr(1).ToString, .RRR = dr(2).ToString, .STVV = dr(3).ToString,
            .BPP = dr(4).ToString, .PPP = dr(5).ToString, .DTHH = dr(6).ToString}
    End Function

    Private Function GlobalServiceShortNameRow(ByVal dr As MySqlDataReader) As Object
        ' Holds only the two names; GlobalServiceShortNameDict is keyed by ShortName, so this row
        ' maps a short name back to its service.
        Return New DictGlblSerShortName With {.Servicee = dr("Service").ToString, .ShortNamee = dr("ShortName").ToString}
    End Function

    Private Function Service_DownRow(ByVal dr As MySqlDataReader) As Object
        Return New DictService_Down With {.Userr = dr("user").ToString, .Servicee = dr("service").ToString, .AppTypee = dr("apptype").ToString, .Activee = dr("active").ToString}
    End Function

    Private Function Offer_Cross_Check_ActiveRow(ByVal dr As MySqlDataReader) As Object
        Return New DictOffer_cross_check_active With {.Servicee = dr("service").ToString, .Activee = dr("active").ToString}
    End Function

    Private Function Extra_Message_ParserRow(ByVal dr As MySqlDataReader) As Object
        Return New DictExtra_Msg_Parser With {.ChannelIdd = dr("ChannelId").ToString, .Servicee = dr("Service").ToString, .Rr_2_Stvv = dr("Rr_To_Stv").ToString, .Stv_2_Rrr = dr("Stv_To_Rr").ToString}
    End Function

    Private Function Offer_CommissionRow(ByVal dr As MySqlDataReader) As Object
        Return New DictOffer_Commission With {.Servicee = dr("Service").ToString, .Phrasee = dr("Phrase").ToString, .Grammarr = dr("Grammar").ToString, .SenderIdd = dr("SenderId").ToString}
    End Function

    Private Function ExtraCommRow(ByVal dr As MySqlDataReader) As Object
        Return New DictExtraCommision With {.Userr = dr("User").ToString, .Servicee = dr("Service").ToString, .AppTypee = dr("AppType").ToString, .Flatt = dr("Flat").ToString,
            .Percc = dr("Perc").ToString, .Commisionn = dr("Commision").ToString, .Quantumm = dr("Quantum").ToString, .Activee = dr("Active").ToString}
    End Function

#End Region

#Region "Balances"

    ''' <summary>Adds the amount to the user's Balance and writes the CreditDetail row with the new balance.</summary>
    Sub CreditWithBalance(ByVal UserName As String, ByVal CreditType As String, ByVal DebitFromUser As String, ByVal Amount As Decimal, ByVal Remark As String, ByVal RechargeID As Integer)
        ' The "+" sign turns the update into "Balance=Balance+@amt".
        PostWithBalance("creditdetail", "+", UserName, CreditType, DebitFromUser, Amount, Remark, RechargeID)
    End Sub

    ''' <summary>Takes the amount from the user's Balance and writes the DebitDetail row with the new balance.</summary>
    Sub DebitWithBalance(ByVal UserName As String, ByVal DebitType As String, ByVal CreditToUser As String, ByVal Amount As Decimal, ByVal Remark As String, ByVal RechargeID As Integer)
        ' The "-" sign turns the update into "Balance=Balance-@amt".
        PostWithBalance("debitdetail", "-", UserName, DebitType, CreditToUser, Amount, Remark, RechargeID)
    End Sub

    Private Sub PostWithBalance(ByVal ledger As String, ByVal sign As String, ByVal UserName As String, ByVal CrDrType As String, ByVal OtherUser As String, ByVal Amount As Decimal, ByVal Remark As String, ByVal RechargeID As Integer)
        Try
            Using cn As New MySqlConnection(ConStr1)
                cn.Open()
                ' The three statements run in one transaction. If any of them throws, the
                ' transaction is disposed without Commit and rolled back, so the balance change
                ' and the ledger row are kept together or not at all.
                Using tr As MySqlTransaction = cn.BeginTransaction()
                    Dim cmd As New MySqlCommand("update userinfo set Balance=Balance" & sign & "@amt where UName=@user", cn, tr)
                    cmd.Parameters.AddWithValue("@amt", Amount)
                    cmd.Parameters.AddWithValue("@user", UserName)
                    cmd.ExecuteNonQuery()
                    ' Read inside the same transaction, this returns the balance after the update
                    ' above. A balance of 500 with a debit of 120 gives 380 for @bal.
                    cmd = New MySqlCommand("select Balance from userinfo where UName=@user", cn, tr)
                    cmd.Parameters.AddWithValue("@user", UserName)
                    Dim balance As Object = cmd.ExecuteScalar()
                    ' The insert names no columns, so its eleven values must follow the ledger
                    ' table's column order. The third value is the constant 'None'.
                    cmd = New MySqlCommand("insert into " & ledger & " values (@autono,@user,'None',@type,@other,@amt,@bal,@remark,@rid,@by,@date)", cn, tr)
                    ' The ledger table's name is passed to FindNextNo, whose result fills the
                    ' first column.
                    cmd.Parameters.AddWithValue("@autono", FindNextNo(ledger))
                    cmd.Parameters.AddWithValue("@user", UserName)
                    cmd.Parameters.AddWithValue("@type", CrDrType)
                    cmd.Parameters.AddWithValue("@other", OtherUser)
                    cmd.Parameters.AddWithValue("@amt", Amount)
                    cmd.Parameters.AddWithValue("@bal", balance)
                    cmd.Parameters.AddWithValue("@remark", Remark)
                    cmd.Parameters.AddWithValue("@rid", RechargeID)
                    ' The other user is recorded both as the counterparty and in the @by column.
                    cmd.Parameters.AddWithValue("@by", OtherUser)
                    ' Now is this machine's local time.
                    cmd.Parameters.AddWithValue("@date", Now)
                    cmd.ExecuteNonQuery()
                    tr.Commit()
                End Using
            End Using
        Catch ex As Exception
            ' The caller gets no exception or return value, so a failed posting shows only in
            ' ErrorLogTab.
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>"1" when a DebitDetail row for this recharge already exists, else "0".</summary>
    Function CheckRefundInDebit(ByVal DebitType As String, ByVal RechargeID As Integer, ByVal Amount As Decimal) As String
        Return CheckLedgerRow("debitdetail", RechargeID)
    End Function

    ''' <summary>"1" when a CreditDetail row for this recharge already exists, else "0".</summary>
    Function CheckRefundInCredit(ByVal CreditType As String, ByVal RechargeID As Integer, ByVal Amount As Decimal) As String
        Return CheckLedgerRow("creditdetail", RechargeID)
    End Function

    Private Function CheckLedgerRow(ByVal ledger As String, ByVal RechargeID As Integer) As String
        Using cn As New MySqlConnection(ConStr1)
            ' Counts every row for the recharge, whatever its type or amount. Exceptions here are
            ' not caught and reach the caller.
            Using cmd As New MySqlCommand("select count(*) from " & ledger & " where RechargeId=@rid", cn)
                cmd.Parameters.AddWithValue("@rid", RechargeID)
                cn.Open()
                ' Convert.ToInt32 takes the 64-bit integer that count(*) returns. Any count above
                ' zero gives "1".
                Return If(Convert.ToInt32(cmd.ExecuteScalar()) > 0, "1", "0")
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The amount less the user's extra commission for the service, when an active ExtraCommision
    ''' row allows this amount ("*" allows any, else a comma list); 0 otherwise.
    ''' </summary>
    Function ExtraCommision(ByVal Service As String, ByVal AppType As String, ByVal Amt As Integer, ByVal UserName As String)
        Dim Pdt As Object
        Try
            ' The key has the same shape as the ExtraCommision loader's: the user name as given,
            ' with the service and app type lower-cased.
            Dim key As String = UserName & "+" & LCase(Service) & "+" & LCase(AppType)
            If ExtraCommDictionary.ContainsKey(key) Then
                Pdt = ExtraCommDictionary.Item(key)
                ' Activee must parse as a Boolean, such as "True"; other text throws and the
                ' function returns 0. Quantumm "*" allows any amount. Otherwise it is split on
                ' commas without trimming, so "10,20,50" allows 20, but "10, 20" does not match
                ' 20.
                If Convert.ToBoolean(Pdt.Activee) AndAlso (Pdt.Quantumm = "*" OrElse Pdt.Quantumm.ToString.Split(",").Contains(Amt.ToString)) Then
                    ' The flat and percent flags are parsed as Booleans, and a "%" is stripped
                    ' from the commission, so "2.5%" reaches GetExtraCommission as 2.5.
                    Return GetExtraCommission(Convert.ToBoolean(Pdt.Flatt), Convert.ToBoolean(Pdt.Percc), Convert.ToDecimal(Pdt.Commisionn.ToString.Replace("%", "")), Amt)
                End If
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
        ' Reached when the key is missing, the row is inactive, the amount is not allowed, or any
        ' step threw.
        Return 0
    End Function

    ''' <summary>Moves the amount from one user's Balance (DMT_Balance when mode is "dmt") to another's: both sides or neither.</summary>
    Function AddBalance_DMT(ByVal ToUser As String, ByVal FromUser As String, ByVal Amount As String, ByVal Mode As String) As Boolean
        ' The argument order is reversed: MoveBalance takes the source first.
        Return MoveBalance(FromUser, ToUser, Amount, Mode)
    End Function

    ''' <summary>Moves the amount back from the child to the parent: both sides or neither.</summary>
    Function RevertBalance_DMT(ByVal ParentUser As String, ByVal ChildUser As String, ByVal Amount As String, ByVal Mode As String) As Boolean
        Return MoveBalance(ChildUser, ParentUser, Amount, Mode)
    End Function

    Private Function MoveBalance(ByVal FromUser As String, ByVal ToUser As String, ByVal Amount As String, ByVal Mode As String) As Boolean
        ' Mode is compared lower-cased, so "DMT" and "dmt" both pick DMT_Balance; any other text
        ' moves Balance.
        Dim col As String = If(LCase(Mode) = "dmt", "DMT_Balance", "Balance")
        Try
            ' The lock serializes every transfer made through this method in this process, so two
            ' transfers do not interleave their updates.
            SyncLock Bal_Tfr_Ret
                Using cn As New MySqlConnection(ConStr1)
                    cn.Open()
                    Using tr As MySqlTransaction = cn.BeginTransaction()
                        Dim moved As Integer = 0
                        ' The debit side runs first and the credit side second, both inside the
                        ' same transaction.
                        For Each side In {New With {.User = FromUser, .Sign = "-"}, New With {.User = ToUser, .Sign = "+"}}
                            Dim cmd As New MySqlCommand("update userinfo set " & col & "=" & col & side.Sign & "@amt where UName=@user", cn, tr)
                            cmd.Parameters.AddWithValue("@amt", Convert.ToDecimal(Amount))
                            cmd.Parameters.AddWithValue("@user", side.User)
                            ' The row counts of the two updates are summed to check below that
                            ' each side hit its user.
                            moved += cmd.ExecuteNonQuery()
                        Next
                        ' Each side must touch exactly one row. A missing user gives less than 2
                        ' and duplicate UName rows give more; either way both updates are rolled
                        ' back.
                        If moved <> 2 Then
                            tr.Rollback()
                            Return False
                        End If
                        tr.Commit()
                    End Using
                End Using
            End SyncLock
            ' Reached only after Commit, since the rollback path has already returned False.
            Return True
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            ' Any exception, including an Amount that is not a decimal, returns False. The
            ' transaction was disposed uncommitted.
            Return False
        End Try
    End Function

#End Region

#Region "Users"

    ''' <summary>"1" when the child's parent is the parent's user name, else "0".</summary>
    Function IsChild(ByVal ParentMob As String, ByVal ChildMob As String) As String
        ' Both users must be in the cached UserDetailDictionary under their mobile numbers. If
        ' either is missing, the result is "0", even if the user exists in the table.
        If UserDetailDictionary.ContainsKey(ParentMob) AndAlso UserDetailDictionary.ContainsKey(ChildMob) Then
            ' "%20" is replaced by a space on both sides, so a parent stored as "A%20B" matches a
            ' child whose Parent is "A B".
            Dim parentName As String = UserDetailDictionary(ParentMob).UserNamee.ToString.Replace("%20", " ")
            If UserDetailDictionary(ChildMob).Parentt.ToString.Replace("%20", " ") = parentName Then Return "1"
        End If
        Return "0"
    End Function

    ''' <summary>A user id not yet in userinfo: one past the highest numeric Uid.</summary>
    Function GetUserId() As String
        Using cn As New MySqlConnection(ConStr1)
            ' Uid is cast to a number before taking the maximum. An empty table gives coalesce's
            ' 1000, so 1001 is returned; a highest Uid of 1057 gives 1058.
            Using cmd As New MySqlCommand("select coalesce(max(cast(Uid as unsigned)),1000)+1 from userinfo", cn)
                cn.Open()
                ' The id is not reserved. It is one past the maximum at the moment of the query,
                ' so another call made before the insert gets the same value.
                Return cmd.ExecuteScalar().ToString
            End Using
        End Using
    End Function

#End Region
End Class
