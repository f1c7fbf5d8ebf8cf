' Holds the process-wide state of the recharge application: settings strings, shared MySQL
' connections, string-keyed caches, arrays sized by SetDefineLimit, and references to forms,
' sockets and worker threads. Connect must run before any code that uses ConStr, ConStr1 or the
' frmcon connections. It reads Settings.txt from the application folder, derives ConStr1, picks
' the central settings connection string, opens all eight shared connections and fills the modem
' command strings. The helper functions escape text for SQL literals, hand out next autono values
' from a per-table cache, decode digit and hex strings, read a recharge row's current status on a
' fresh connection, and quote CSV fields. Option Compare Text makes the VB string comparisons and
' VB string functions in this module ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.IO.Ports
Imports System.Net.Sockets
Imports agsXMPP
Imports agsXMPP.Xml
Imports agsXMPP.protocol
Imports agsXMPP.protocol.client
Imports agsXMPP.protocol.x
Imports System.Net.Mail
Imports System.Threading
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports System.Web
Imports System.Xml.Linq
Imports System.Reflection

Imports WebSocket4Net
Imports RedCorona.Net
Imports System.Data.Odbc



''' <summary>
''' Every field of a VB module is shared, so the process holds one copy of each, and every form and
''' thread that reads a field sees the same value. Fields declared without As, such as Delay or
''' Limit, are typed Object and work through late binding.
''' </summary>
Module MainModule
    Public http As HttpServer
    Public http1 As HttpServer
Public Delay = -1
    ''Json Listner
    Public GetGenKeyword As String
    Public GetGenChnnl As String
    Public GetGenFrom As String
    Public Search_Path As String
    Public AutoReplyGtalk As agsXMPP.protocol.client.Message
    Public MySqlCommUpload As String

    Public Copy_Path As String
    Public da As MySqlDataAdapter
    Public ConStr As String
    Public ConStr1 As String
    Public connectString As String
    Public SettingConStr As String
    Public SettingAppPath As String
    Public AppPath As String
    Public Http_Flag As Boolean
    Public Http_Flag_Json As Boolean
    Public http_port As String
    Public GtalkLogin As Boolean
    Public StatTimerChecked As Boolean
    Public StatTimerInterval As Boolean

    ''' <summary>
    ''' Both XMPP connection objects are created when the module is first initialised, so they are
    ''' not Nothing unless some code assigns over them.
    ''' </summary>
    Public objXmpp As New agsXMPP.XmppClientConnection
    Public objXmppGtalk As New agsXMPP.XmppClientConnection

    Public sqlWelmevia As String
    ''' <summary>
    ''' Each of these dictionaries maps a string key to an Object. Dictionary does no locking of its
    ''' own, so code that reaches one from several threads must hold a lock around the access, as
    ''' FindNextNo does for AutoNoDictionary.
    ''' </summary>
    Public GlobalServiceDict As New Dictionary(Of String, Object)
    Public UserDetailDictionary As New Dictionary(Of String, Object)
    Public GlobalSettingDict As New Dictionary(Of String, Object)
    Public PreSmsSettingDictionary As New Dictionary(Of String, Object)
    Public Extra_Msg_Parser_Dictionary As New Dictionary(Of String, Object)
    Public CheckQuantumDictionary As New Dictionary(Of String, Object)
    Public ChannelBalDictionary As New Dictionary(Of String, Object)
    Public SimSettingDictionary As New Dictionary(Of String, Object)
    Public SmsSettingDictionary As New Dictionary(Of String, Object)
    Public UssdSettingDictionary As New Dictionary(Of String, Object)
    Public GtalkSettingDictionary As New Dictionary(Of String, Object)
    Public YahooSettingDictionary As New Dictionary(Of String, Object)
    Public FbSettingDictionary As New Dictionary(Of String, Object)
    Public ApiSettingDictionary As New Dictionary(Of String, Object)

    Public SmsTemplateDictionary As New Dictionary(Of String, Object)
    Public CheckPersonalNotification As New Dictionary(Of String, Object)
    Public NotifyUserDetailDictionary As New Dictionary(Of String, Object)
    Public InputChannel As Integer
    Public ModifyUserDictionary As New Dictionary(Of String, Object)
    Public SurPlusDictionary As New Dictionary(Of String, Object)
    Public ExtraCommDictionary As New Dictionary(Of String, Object)
    Public Brasatix_Reconciliation As New Dictionary(Of String, Object)
    Public InternetUrl4rmSettting As String

    Public CouponSettingDictionary As New Dictionary(Of String, Object)
    Public CircleDictionary As New Dictionary(Of String, Object)
    Public UssdStkSettingDictionary As New Dictionary(Of String, Object)
    Public OfferSettingDictionary As New Dictionary(Of String, Object)
    Public OfferShortCodeDictionary As New Dictionary(Of String, Object)
    Public ReprocessDict As New Dictionary(Of String, Object)
    Public PreUssdDict As New Dictionary(Of String, Object)
    Public PreUssdDictStk As New Dictionary(Of String, Object)
    Public RgSettingDictionary As New Dictionary(Of String, Object)
    Public AlternateMobNoDictionary As New Dictionary(Of String, Object)
    Public GlobalServiceShortNameDict As New Dictionary(Of String, Object)
    Public Success_KeyDictionary As New Dictionary(Of String, Object)
    Public Fail_KeyDictionary As New Dictionary(Of String, Object)
    Public Service_Down_Dictionary As New Dictionary(Of String, Object)
    Public DMTF_Dictionary As New Dictionary(Of String, Object)
    Public Offer_Cross_Check_Active_Dictionary As New Dictionary(Of String, Object)
    Public Offer_Commission_Dictionary As New Dictionary(Of String, Object)
    Public DMT_SurPlusDictionary As New Dictionary(Of String, Object)
    Public Flip_Recharge_Rule_Dictionary As New Dictionary(Of String, Object)
    Public Flip_Recharge_Rule_Cross_Check_Dictionary As New Dictionary(Of String, Object)
    ''' <summary>
    ''' Connect opens all eight shared connections on the same ConStr. A MySqlConnection allows only
    ''' one open data reader at a time, so a reader opened on frmcon, as FindNextNo does, cannot
    ''' overlap another reader on that connection.
    ''' </summary>
    Public frmcon As New MySqlConnection
    Public frmcon1 As New MySqlConnection
    Public frmcon2 As New MySqlConnection
    Public frmcon5 As New MySqlConnection
    Public frmcon6 As New MySqlConnection
    Public frmcon7 As New MySqlConnection
    Public frmcon8 As New MySqlConnection
    Public frmcon13 As New MySqlConnection
    Public CentralConStr As String
    ''' <summary>
    ''' These are plain Object instances whose only role is to be the monitor of a SyncLock. Code
    ''' that assigned a new object to one of them would split its callers across two different
    ''' locks.
    ''' </summary>
    Public locker As New Object
    Public CrDrlocker As New Object
    Public Bal_Tfr_Ret As New Object
    Public Money_Tfr_Url As String = "http://demo.mpayonline.in/ws/dmrSPaisa/"
    Public SupportSystem As Boolean = False
    Public Limit = 32
    Public LimitCount As Integer
    Public getLimit As Integer
    Public channelDiff As Integer
    Public PingInterval As Integer
    ''' <summary>
    ''' Module fields are initialised in the order they are declared, so this value must stay above
    ''' the arrays that use it as a bound.
    ''' </summary>
    Public SetDefineLimit = 500
    ''' <summary>
    ''' An array declared with (SetDefineLimit) has an upper bound of 500, which gives 501 elements,
    ''' indices 0 through 500. All the arrays sized this way have the same length, so one index
    ''' stays in range for every one of them.
    ''' </summary>
    Public ObjThreadStart(SetDefineLimit) As ThreadStartClass
    Public ThrStart(SetDefineLimit) As Thread
    Public ThrStop(SetDefineLimit) As Thread
    Public ThreadStartStop(SetDefineLimit) As Boolean

    Public SyncRechargeLock As New Object
    Public SyncRechargeLockHttp As New Object


    Public ObjPortSetting As frmPortSetting

    Public Dia As Dialog
    Public Dia1 As Dialog1
    Public Dia2 As Dialog2

    Public AboutUs As frmAboutUs1
    Public isRegisteredUser As Boolean
    ''Global Variables
    Public CheckIP As Boolean
    Public CheckInternetConnection As Boolean
    Public CheckInternetConnectionOut(SetDefineLimit) As Boolean
    Public NotifyLog As String
    Public GtalkLog As String
    Public YahooLog As String
    Public HttpLog As String
    Public HttpLogNewFile As String
    Public txtRechLog(SetDefineLimit) As String
    Public ErrorLogTab As String
    Public PortNoGlobal As String
    Public AType As Integer ''setting AType 
    Public txtlog(SetDefineLimit) As String
    '*************setting1 variables***************'
    Public GFlag(SetDefineLimit) As Boolean
    Public ReadCmd As String
    Public DeleteCmd As String
    Public SendCmd As String
    Public ReadCmdEC156 As String
    Public SendCmdEC156 As String
    Public MessageeResp As String
    Public SmsRechargeFormat As String


    Public PingTime As DateTime
    Public PongTime As DateTime
    Public ProvIn_PingTime As DateTime
    Public ProvIn_PongTime As DateTime
    Public ProvOut_PingTime As DateTime
    Public ProvOut_PongTime As DateTime
    Public UserIn_PingTime As DateTime
    Public UserIn_PongTime As DateTime
    Public UserOut_PingTime As DateTime
    Public UserOut_PongTime As DateTime
    '**********************************************'
    Public getSecurityKey As String
    Public thread_wait As Integer
    Public thread_flag(SetDefineLimit) As Boolean
    Public balance_flag(SetDefineLimit) As Boolean
    Public balancecheck_flag(SetDefineLimit) As Boolean
    Public Take_Log(SetDefineLimit) As Boolean
    Public CouponUssdNSms(SetDefineLimit) As Boolean
    Public StatusChange(SetDefineLimit) As Boolean
    Public ReconnectModem(SetDefineLimit) As Boolean
    Public SmsBalBool(SetDefineLimit) As Boolean
    Public UssdBalBool(SetDefineLimit) As Boolean
    Public GtalkConnect(SetDefineLimit) As Boolean

    Public thr_r(SetDefineLimit) As Thread
    Public BackEnd_Msg(SetDefineLimit) As Thread
    Public BackEnd_Msg_Flag(SetDefineLimit) As Boolean
    Public ComPort(SetDefineLimit) As SerialPort
    Public RechargeThr(SetDefineLimit) As RechargeClass

    Public channel_balance(SetDefineLimit) As Double
    Public sim_balance(SetDefineLimit) As Double
    Public network_strength(SetDefineLimit) As Integer
    Public recharge_info(SetDefineLimit) As String
    Public current_process(SetDefineLimit) As String
    Public recharge_status(SetDefineLimit) As String
    Public ActivateService(SetDefineLimit) As String
    Public inbox_channel_no As String
    Public recharge_info_channel_no As String
    Public recharge_info_service As String

    Public recharge_pin(SetDefineLimit) As String
    Public recharge_param(SetDefineLimit) As String
    Public sim_sms(SetDefineLimit) As String
    Public sim_tool_command(SetDefineLimit) As String
    Public autoFailCheck(SetDefineLimit) As String
    Public autoCriticalCheck(SetDefineLimit) As String
    '''''setting tab

    Public TextMode(SetDefineLimit) As String
    Public PduMode(SetDefineLimit) As String
    Public MinAmnt(SetDefineLimit) As String
    Public MaxAmnt(SetDefineLimit) As String
    Public AllowedAmnt(SetDefineLimit) As String
    Public NotAllowedAmnt(SetDefineLimit) As String
    Public AllowedUsers(SetDefineLimit) As String
    Public txtEmailId(SetDefineLimit) As String
    Public txtPword(SetDefineLimit) As String
    Public GtalkSignIn(SetDefineLimit) As String
    Public AutoFailedError(SetDefineLimit) As String
    Public AllSettingName(SetDefineLimit) As String
    Public SendSmsText(SetDefineLimit) As String
    Public SendUssdText(SetDefineLimit) As String
    Public SendSmsMobileNo(SetDefineLimit) As String
    Public SendUssdService(SetDefineLimit) As String
    Public AllowedCircleSeries(SetDefineLimit) As String
    Public NotAllowedCircleSeries(SetDefineLimit) As String

    Public TakeNotifyLog As Boolean
    Public TakeHttpLog As Boolean
    Public TakeGtalkLog As Boolean
    Public TakeErrorLog As Boolean
    Public TakeYahooLog As Boolean
    Public TakeFbLog As Boolean
    Public ExpandClick As Boolean
    Public S2F As Boolean
    Public F2S As Boolean
    Public balancecheck_operator(SetDefineLimit) As String
    Public smsBalanceCheck_flag(SetDefineLimit) As Boolean
    Public smsbalancecheck_flagOperator(SetDefineLimit) As String
    Public CrCrossCheck As Boolean
    Public DrCrossCheck As Boolean

    Public AndroidUrl As String
    Public JsonUrl As String
    Public AndroidUrlActive As Boolean
    Public JsonUrlActive As Boolean
    Public ActiveeResp As Boolean
    Public SmsSucccResp As Boolean
    Public SmsFaillResp As Boolean
    Public ApiSucccResp As Boolean
    Public ApiFaillResp As Boolean
    Public GprsAppSucccResp As Boolean
    Public GprsAppFaillResp As Boolean
    Public GprsWebSucccResp As Boolean
    Public GprsWebFaillResp As Boolean
    Public JsonSucccResp As Boolean
    Public JsonFaillResp As Boolean
    Public MessengerSucccResp As Boolean
    Public MessengerFaillResp As Boolean
    ''''''''''''''''''''''''''''''''''''''''''''
    Public MainForm As frmMain
    Public ObjInbox As frmInbox
    Public ObjInboxRecharge As frmInboxRecharge
    Public ObjSimSet As frmSimSetting
    Public ObjSMSSet As frmSMSSetting
    Public ObjRecharge As frmUpdateTran
    Public ObjNotify As frmNotify
    Public ObjPendingRechInfo As frmPendingRechInfo
    Public ObjOperator As frmService
    Public ObjDeleteSMS As frmDeleteFromSIM
    Public ObjNotification As frmNotification
    Public ObjCredit As frmCreditDetail
    Public ObjDebit As frmDebitDetail
    Public ObjStatement As frmStatement
    Public ObjDailyStatement As frmDailyStatement
    Public ObjUserSearch As frmUserSearch
    Public ObjFunction As frmFunction
    Public ObjSmsTemp As frmSmsTemplate
    Public ObjUser As frmUser
    Public ObjPurchaseSettings As frmPurchaseSettings
    Public ObjPurchaseReport As frmPurchaseReport
    Public ObjDeleteData As frmDeleteData
    Public ObjReProcess As frmReProcess
    Public ObjPersonalNotification As frmPersonalizeNotification
    Public ObjResponseMsg As frmResponseMsgSetting
    Public ObjDailyUsage As frmDailyUsage
    Public ObjDailyUsageDateWise As frmDailyUsageDateWise
    Public ObjDailyUsageByUser As frmDailyUsageByUser
    Public ObjSimTally As frmSimTally
    Public ObjNotifCrossCheck As frmNotifyCrossCheck
    Public ObjCreditCrossCheck As frmCrossCreditCheck
    Public ObjDebitCrossCheck As frmCrossDebitCheck
    Public ObjDailyStmntCls As frmDailyStmntClosing
    Public ObjCommonSettings As frmCommonSettings
    Public ObjPreUssd As PreUssdSetting
    Public ObjCheckHttp As FrmCheckHttp
    Public ObjRechargApiSeting As frmRechargeApi
    Public ObjBackupDb As frmBackup
    Public ObjManually As frmManually
    Public ObjSmsBalance As frmSmsBalance
    Public ObjMsgParser As frmMessageParser
    Public ObjAddAdminBal As frmAddAdminBal
    Public ObjViewAdminBal As frmBalanceTallyiVew
    Public ObjUssdSetting As frmUssdSetting
    Public ObjQuantum As frmQuantum
    Public ObjBalanceCap As frmBalanceCap
    Public ObjRechargeIncomingFormat As frmRechargeIncomingFormat

    Public ObjSurPlus As frmSurPlus
    Public ObjExtraCommision As frmExtraCommision
    Public ObjSendSms As frmSendSms
    Public ObjSendUssdSms As frmSendUssdSms
    Public ObjGtalkSetting As frmGtalkSetting
    Public ObjCrDrDetail As frmCrDrDetail
    Public ObjAdvCommSett As frmAdvCommonSetting
    Public ObjStkTest As frmStkTest
    Public ObjSendToUser As frmSendSmsToUser
    Public ObjRefundCrossCheck As frmRefundCrossCheck
    Public ObjGenRespSett As frmGeneralApiResponseSeeting
    Public CrDrDate As Object
    Public ObjUserBalData As frmUserBalData
    Public ObjPaymentCrossCheck As frmPaymentCrossCheck
    Public ObjTallyCrDr As frmTallyCrDr
    Public ObjAccountingPopUp As frmAccountingPopUp
    Public ObjStkUssd As frmStkUssd
    Public ObjCouponEntry As frmCouponEntry
    Public ObjCouponSetting As frmCouponSetting
    Public ObjCouponView As frmCouponEntryDetails
    Public ObjCircleSeries As frmCircleSeries
    Public ObjUssdStk As frmUssdStkSetting
    Public ObjOfferSetting As frmOfferSettings
    Public ObjSetPword As frmSetPassword
    Public ObjGenerateKey As frmGenerateKey
    Public ObjYahooSetting As frmYahooSetting
    Public JarPath As String
    Public ObjFbSetting As frmFbSetting


    ''Yahoo Changes

    Public ObjYahooRead As YahooRead
    Public ObjYahooWrite As YahooWrite
    Public thr_YahooRead As Thread
    Public thr_YahooWrite As Thread
    Public thrProcessQIn As Thread

    Public ArrayListRequestQueueIn As ArrayList
    Public YWriteIn As Boolean

    Public Sent As Boolean
    Public YahooIn As Boolean
    Public YahooButtons As Boolean
    Public YahooConnectIn As Boolean
    Public WId As String
    Public WMessage As String


    Public Ping_runProcess
    Public Ping_runStartInfo


    ''End Yahoo Changes


    ''Facebook Changes

    Public FbIn As Boolean
    Public FbButtons As Boolean
    Public SentFb As Boolean
    Public FbConnectIn As Boolean
    Public FbJarPath As String
    Public FbLog As String
    Public WIdFb As String
    Public WMessageFb As String


    Public ObjFbRead As FbRead
    Public ObjFbWrite As FbWrite
    Public thrProcessQInFb As Thread
    Public ArrayListRequestQueueInFb As ArrayList
    Public thr_FbRead As Thread
    Public thr_FbWrite As Thread
    Public Ping_runProcessFb
    Public Ping_runStartInfoFb


    ''Facebook Changes
    Public thr_Timer As Thread
    Public Path As String
    Public LDBPath As String

    ''Yahoo Out
    Public YahooOutQueueThreadManage(SetDefineLimit) As String
    Public ObjYahooReadOut(SetDefineLimit) As YahooReadOut
    Public ObjYahooWriteOut(SetDefineLimit) As YahooWriteOut

    Public ObjProcessQueYahoo(SetDefineLimit) As ProcessQueueOutYahoo
    Public thr_YahooReadOut(SetDefineLimit) As Thread
    Public thr_YahooWriteOut(SetDefineLimit) As Thread
    Public thrProcessQOut(SetDefineLimit) As Thread

    Public ArrayListRequestQueueOut(SetDefineLimit) As ArrayList

    Public YWriteOut(SetDefineLimit) As Boolean
    Public SentOut(SetDefineLimit) As Boolean
    Public YahooOut(SetDefineLimit) As Boolean
    Public YahooButtonsOut(SetDefineLimit) As Boolean
    Public YahooConnect(SetDefineLimit) As Boolean
    Public WIdOut(SetDefineLimit) As String
    Public WMessageOut(SetDefineLimit) As String

    Public ObjRunProcessOut(SetDefineLimit)
    Public ObjRunStarInFo(SetDefineLimit)
    Public GetYahooIdsOut(SetDefineLimit) As String

    ''End Yahoo Out

    ''Facebook Out
    Public ObjFbReadOut(SetDefineLimit) As FbReadOut
    Public ObjFbWriteOut(SetDefineLimit) As FbWriteOut
    Public ObjProcessQueFb(SetDefineLimit) As ProcessQueueOutFb
    Public notifyThr(SetDefineLimit) As Notification

    Public FbOutQueueThreadManage(SetDefineLimit) As String


    Public notifyThread_flag(SetDefineLimit) As Boolean
    Public thrProcessQOutFb(SetDefineLimit) As Thread
    Public ArrayListRequestQueueOutFb(SetDefineLimit) As ArrayList
    Public thr_FbReadOut(SetDefineLimit) As Thread
    Public thr_FbWriteOut(SetDefineLimit) As Thread
    Public WIdOutFb(SetDefineLimit) As String
    Public ObjRunProcessOutFb(SetDefineLimit)
    Public ObjRunStarInFoFb(SetDefineLimit)
    Public FbOut(SetDefineLimit) As Boolean
    Public FbButtonsOut(SetDefineLimit) As Boolean
    Public SentOutFb(SetDefineLimit) As Boolean
    Public FbConnect(SetDefineLimit) As Boolean
    Public GetFbIdsOut(SetDefineLimit) As String
    Public WMessageOutFb(SetDefineLimit) As String

    Public FbSignIn(SetDefineLimit) As String
    Public YahooSignIn(SetDefineLimit) As String

    ''End Facebook Out
    Public ObjIpaddress As frmIPAdress
    Public ObjHTTPSetting As frmHttpListenerSetting

    Public messagesLock As New Object

    Public UrlLic = "http://lic.licenseserver.example:9595"

    ''JSon Request User Server
    Public WebSocUserUrlOut As WebSocket
    Public WebSocUserUrlIn As WebSocket
    Public ObjWebSoc(SetDefineLimit) As WebSocket
    Public thr_WebSoc(SetDefineLimit) As Thread
    Public WebSocUserName As String
    Public WebSocProvName As String
    Public WebSocUserInStatus As String
    Public WebSocUserOutStatus As String
    Public WebSocProvOutStatus As String
    Public WebSocProvInStatus As String
    Public Rg_Offline_WebSoc_Status As String
    Public ZalnoLioChannel As String

    Public Rg_Offline_WebSoc As WebSocket
    Public WebSocUserLog As String
    Public Rg_Offline_User As String
    Public Rg_Offline_Key As String
    Public WebSocProvUrlOut As WebSocket
    Public WebSocProvUrlIn As WebSocket
    Public WebSocProvLog As String
    Public RgOffline_Log As String
    Public WebSocUserIn As Boolean
    Public WebSocUserOut As Boolean
    Public WebSocProvIn As Boolean
    Public WebSocProvOut As Boolean
    Public WebSocUserOutMsg As Boolean
    Public Rg_Offline As Boolean
    Public WebSocUserInConnect As Boolean
    Public WebSocUserOutConnect As Boolean
    Public WebSocProvInConnect As Boolean
    Public Rg_Offline_Connect As Boolean
    Public WebSocProvOutConnect As Boolean
    Public ProvNotifyLog As Boolean
    Public UserRrLog As Boolean
    Public ArrayListZalnoLio As ArrayList
    Public ArrayList_While_ProvIn_NotConnected As ArrayList
    Public ArrayList_RgOffline As ArrayList
    Public ArrayList_While_RgOffline_NotConnected As ArrayList
    Public thr_WebSocUserIn As Thread
    Public thr_WebSocUserOut As Thread
    Public thr_WebSocProvIn As Thread
    Public thr_WebSocProvOut As Thread
    Public thr_RgOffline As Thread
    Public thr_Accept_RgOffline As Thread
    Public thr_AcceptRgRecharge As Thread
    Public thr_While_ProvIn_NotConnected As Thread
    Public thr_While_RgOffline_NotConnected As Thread

    ''Peer To Peer ( Wlink ) Interaction

    Public ObjPreeUssdStk As frmPreUssdStk
    Public ObjCompalin As frmComplain
    Public ObjInputChannel As frmInputChannel
    Public ObjImportDb As frmImportDatabase
    Public ObjUploadSetting As frmUploadSetting
    Public ObjZalnoLio As frmZalnoLio
    Public ObjIncomeTab As frmIncomeTab
    Public ObjIncometabEntry As frmIncomeTabEntry
    Public ObjfrmHttp As frmHttp
    Public ObjHttpTest As frmHttpTest
    Public ObjArchive_Delete As frmArchive_Delete_Db
    Public ObjDelete_Archive_Data As frmDelete_Archive
    Public ObjBankDetails As frmBank
    Public ObjSuccess As frmSuccess_Key
    Public ObjFail As frmFail_Key
    Public ObjApiParser As frmApiParser
    Public ObjSer_Down As frmService_Down
    Public ObjEarn As frmEarnings
    Public ObjDmtf As frmDMTF

    Public Objoffer_cross_check_active As frmoffer_cross_check_active
    Public Objoffer_cross_check As frmoffer_cross_check
    Public ObjROffer_MessageSetting As frmR_Offer_Message_Setting
    Public ObjROffer_Calculation As frmR_Offer_Calculation
    Public ObjRegexTest As frmtestRegex
    Public ObjDMT_Surplus As frmSurPlus_DMT
    Public ObjFlip_Recharge_Rule As frmflip_recharge_rule
    Public Objflip_recharge_rule_cross_check As frmFlip_Recharge_Rule_Cross_Check

    ''bulk process.
    Public Thr_BulkRech As Thread
    Public flag_BulkRech As Boolean


    ''Connection Function 
    Sub Connect()
        ' Connect can be run again to reload the settings. Opening a MySqlConnection that is
        ' already open throws, so each shared connection that is open is closed first, and only
        ' then is its connection string set again.
        If frmcon.State = ConnectionState.Open Then
            frmcon.Close()
        End If

        If frmcon1.State = ConnectionState.Open Then
            frmcon1.Close()
        End If

        If frmcon2.State = ConnectionState.Open Then
            frmcon2.Close()
        End If

        If frmcon5.State = ConnectionState.Open Then
            frmcon5.Close()
        End If

        If frmcon6.State = ConnectionState.Open Then
            frmcon6.Close()
        End If

        If frmcon7.State = ConnectionState.Open Then
            frmcon7.Close()
        End If


        If frmcon8.State = ConnectionState.Open Then
            frmcon8.Close()
        End If

        If frmcon13.State = ConnectionState.Open Then
            frmcon13.Close()
        End If

        ' The resource paths and Settings.txt are all resolved against this folder.
        AppPath = Application.StartupPath
        ' Under Option Compare Text the VB Replace function matches without regard to case. A
        ' startup folder ending in \bin\Debug is therefore cut back to the folder above bin.
        AppPath = Replace(AppPath, "\bin\debug", "")
        ''Yahoo Change
        JarPath = "-jar " & Chr(34) & System.IO.Path.Combine(AppPath, "yahoojarfile", "YahooMessage.jar") & Chr(34)

        ''Facebook Change
        FbJarPath = "-jar " & Chr(34) & System.IO.Path.Combine(AppPath, "facebook", "FacebookMessage.jar") & Chr(34)

        Search_Path = AppPath & "\Resources\search.png"
        Copy_Path = AppPath & "\Resources\copy.png"

        ' If the file is missing, ConStr keeps its earlier value. On the first call that value is
        ' Nothing, and the Substring call below then throws.
        Dim SettingInfo As New FileInfo(AppPath & "\Settings.txt")
        If SettingInfo.Exists Then

            Dim st As New StreamReader(AppPath & "\Settings.txt")

            ' The first line of the file is the full connection string for the main database.
            ' ReadLine returns Nothing at the end of the file, so a file with only one line leaves
            ' CentralConStr as Nothing.
            ConStr = st.ReadLine
            ' A second line, when present, points the central settings database at another server.
            CentralConStr = st.ReadLine

            st.Close()
        End If


        ' ConStr1 keeps ConStr up to and including the first "true;". For example,
        ' "a=1;b=true;c=2;" becomes "a=1;b=true;". When ConStr has no "true;", IndexOf returns -1,
        ' and the result is only the first four characters.
        ConStr1 = ConStr.Substring(0, ConStr.IndexOf("true;") + 5)

        connectString = "datasource=lic.licenseserver.example;Port=3306; Database=recharge_setting;user id=<DB_USER>;password=<DB_PASSWORD>;allow user variables=true;"
        ' A second line that is blank or missing leaves the built-in central connection string in
        ' use.
        If Not String.IsNullOrEmpty(CentralConStr) Then connectString = CentralConStr

        ' The connection string of a MySqlConnection must be set before Open is called, which is
        ' why all eight are assigned here before any of them is opened.
        frmcon.ConnectionString = ConStr
        frmcon1.ConnectionString = ConStr
        frmcon2.ConnectionString = ConStr
        frmcon5.ConnectionString = ConStr
        frmcon6.ConnectionString = ConStr
        frmcon7.ConnectionString = ConStr
        frmcon8.ConnectionString = ConStr
        frmcon13.ConnectionString = ConStr

        ' Each Open throws if the server cannot be reached. A failure partway leaves the
        ' connections before it open and the ones after it closed.
        frmcon.Open()
        frmcon1.Open()
        frmcon2.Open()
        frmcon5.Open()
        frmcon6.Open()
        frmcon7.Open()
        frmcon8.Open()
        frmcon13.Open()

        ''setting1
        ReadCmd = "AT+CMGL=" & Chr(34) & "ALL" & Chr(34)
        ' AT+CMGL="ALL" (set just above) lists every stored SMS, AT+CMGS= sends one and AT+CMGD=
        ' deletes one by index. These commands end in "=", so callers append the argument.
        SendCmd = "AT+CMGS="
        DeleteCmd = "AT+CMGD="

        ' The ^H pair is a second set of send and read command prefixes. Callers likewise append
        ' the argument after the "=".
        SendCmdEC156 = "AT^HCMGS="
        ReadCmdEC156 = "AT^HCMGR="
    End Sub


    ''' <summary>
    ''' Makes text fit inside a single-quoted SQL literal on one line. CrLf is replaced before a
    ''' lone Cr so that a CrLf pair becomes one space, not two. A lone Lf is left as it is. For
    ''' example, "it's" + CrLf + "ok" becomes "it''s ok".
    ''' </summary>
    Function Rep(ByVal s As String) As String
        s = s.Replace(ControlChars.CrLf, " ")
        s = s.Replace(ControlChars.Cr, " ")
        Return s.Replace("'", "''")
    End Function

    ''' <summary>
    ''' FileInfo.Exists is False for a directory, for a missing file and for a path the process
    ''' cannot read, so any of these returns False.
    ''' </summary>
    Function fileexist(ByVal f As String) As Boolean
        Dim fe As New System.IO.FileInfo(f)
        If fe.Exists Then
            Return True
        Else
            Return False
        End If
    End Function

    ''getting dictionary for auto no for table.  
    Public AutoNolocker As New Object
    ''' <summary>
    ''' Holds the last autono handed out for each lower-cased table name. It is read and written
    ''' only inside SyncLock AutoNolocker.
    ''' </summary>
    Public AutoNoDictionary As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Returns the next autono for a table. The first call for a table reads its highest autono
    ''' from the database, and later calls only add one to the cached value. For example, if the
    ''' highest stored value is 41, the calls return 42, then 43, then 44. Rows that other processes
    ''' add after the first call are not seen.
    ''' </summary>
    Public Function FindNextNo(ByVal tblname As String) As Integer
        ' The name is lower-cased before it is used as a key, so "Recharge" and "recharge" share
        ' one counter.
        tblname = LCase(tblname)
        SyncLock AutoNolocker
            If Not AutoNoDictionary.ContainsKey(tblname) Then
                ' The table name is joined into the SQL text, so only letters, digits, underscore,
                ' dot and dollar are accepted. Only uncached names reach this check, and every
                ' cached name has already passed it.
                If Not Regex.IsMatch(tblname, "^[a-z0-9_.$]+$") Then
                    Throw New ArgumentException("Invalid table name.", "tblname")
                End If
                Dim reader As MySqlDataReader
                ' Ordering by autono in descending order with limit 1 returns the single highest
                ' value. The query runs on the shared frmcon, so no other reader may be open on
                ' that connection at the time.
                Dim comm As New MySqlCommand("select autono from " & tblname & " order by autono desc limit 1", frmcon)
                reader = comm.ExecuteReader
                ' An empty table gives no row, so counting starts at 0 and the first number
                ' returned is 1.
                If Not reader.Read Then
                    FindNextNo = 0
                Else
                    FindNextNo = reader!autono
                End If
                reader.Close()
                ' The value stored in the cache is the number being returned, so the next call
                ' continues from it.
                FindNextNo = FindNextNo + 1
                AutoNoDictionary.Add(tblname, FindNextNo)
            Else
                ' The database is not read again. The cached number is simply raised by one.
                FindNextNo = AutoNoDictionary(tblname)
                FindNextNo = FindNextNo + 1
                ' Removing and adding the key again has the same effect as assigning
                ' AutoNoDictionary(tblname) directly.
                AutoNoDictionary.Remove(tblname)
                AutoNoDictionary.Add(tblname, FindNextNo)
            End If
            Return FindNextNo
        End SyncLock
    End Function
    Public GtalkMsgDictionary As New Dictionary(Of String, Integer)
    Public MsgParserDictionary As New Dictionary(Of String, Object)

    ''' <summary>
    ''' Decodes a string of decimal character codes written back to back. A two-digit group below 32
    ''' is taken to be the start of a three-digit code. For example, "72101108": "72" gives H; "10"
    ''' is below 32, so "101" gives e; then "108" gives l; the result is "Hel". The input must split
    ''' exactly into such groups, because a single digit left at the end makes Substring throw.
    ''' </summary>
    Function ConvertStr(ByVal d As String) As String
        Dim i As Integer
        Dim str As String
        str = ""
        i = 0

        Do While i <= d.Length - 1
            ' The two-character substring is compared with the number 32, so VB converts the
            ' substring to a number first. A group that is not numeric makes that conversion
            ' throw.
            If d.Substring(i, 2) < 32 Then
                str = str & Chr(d.Substring(i, 3))
                i = i + 1
            Else
                str = str & Chr(d.Substring(i, 2))
            End If

            ' Together with the extra step in the three-digit branch, this moves past the whole
            ' group just read.
            i = i + 2
        Loop
        Return str
    End Function

    ''' <summary>
    ''' Turns pairs of hex digits into characters, for example "414A" into "AJ". Convert.ToByte with
    ''' base 16 throws on any pair that is not a valid hex pair.
    ''' </summary>
    Function HexToString(ByVal hex As String) As String
        Dim s As New System.Text.StringBuilder(hex.Length \ 2)
        Dim i As Integer
        ' The loop stops at Length - 2, so the last digit of an odd-length input is ignored.
        For i = 0 To hex.Length - 2 Step 2

            ' Chr maps values above 127 through the system's ANSI code page, so those bytes may
            ' not come out as the same Unicode code point.
            s.Append(Chr(Convert.ToByte(hex.Substring(i, 2), 16)))              ' convert each set of 2 digits to a byte 
        Next
        ' and the a number to a char
        Return s.ToString()                     ' return the string
    End Function

    ''' <summary>
    ''' The status a recharge row holds in the database now, or "" when it is gone. A screen that
    ''' changes a row it listed earlier checks this, so a row changed elsewhere meanwhile is skipped.
    ''' </summary>
    Function RechargeStatus(ByVal chnl As String, ByVal no As Integer) As String
        ' A new connection on ConStr1 is opened here and disposed at the end, so this query never
        ' competes with readers on the shared frmcon connections.
        Using con As New MySqlConnection(ConStr1)
            Using cmd As New MySqlCommand("select status from rechargetable where channel=@chnl and autono=@no", con)
                cmd.Parameters.AddWithValue("@chnl", chnl)
                cmd.Parameters.AddWithValue("@no", no)
                con.Open()
                ' Convert.ToString turns both Nothing (no matching row) and DBNull (a row whose
                ' status is null) into "".
                Return Convert.ToString(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' One field of a csv row: a field holding a comma, quote or line break is wrapped in quotes,
    ''' with its quotes doubled, so the columns of the row stay in place.
    ''' </summary>
    Function CsvField(ByVal value As String) As String
        ' The value must not be Nothing, because IndexOfAny is called on it directly. For example,
        ' a,"b" becomes "a,""b""": the whole field is wrapped in quotes and each quote inside it
        ' is doubled.
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function

End Module
