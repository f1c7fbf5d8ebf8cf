''' <summary>
''' Holder classes made only of public String fields, with no methods, plus TestClass, whose one
''' method searches for a subset of amounts that matches a sum. Every value, including limits,
''' counts and flags, is stored as a String, so any reader must convert it before doing arithmetic
''' or comparison. Several classes repeat the same field set under a different type name, so a
''' change to one layout must also be made in its twins to keep them alike. Fields are public and
''' uninitialised, so each starts as Nothing until a caller assigns it.
''' </summary>
Public Class DictUserDetail

    Public UserNamee As String
    Public Uidd As String
    Public MobileNumberr As String
    Public AlternateMobb As String
    Public Pinn As String
    Public Cityy As String
    Public Emaill As String
    ''' <summary>
    ''' No numeric type is used anywhere in these classes, so a value such as this one is converted
    ''' by whoever reads it.
    ''' </summary>
    Public Limitt As String
    Public FailAttemptt As String
    Public TypeNamee As String
    Public Parentt As String
    Public BalanceCapp As String
    Public IsActivee As String
    Public DoAccountingg As String
    Public AllowedServicee As String
    Public Smss As String
    Public GprsAppp As String
    Public GprsWebb As String
    Public Jsonn As String
    Public Apii As String
    Public Gtalkk As String
    Public NotAllowedServicee As String
    Public Json_Keyy As String
    Public GprsApp_Keyy As String
    Public Desktop_Keyy As String
    Public DMT_Activee As String
End Class
Public Class DictFail_Key
    Public Fail_Keyy As String
End Class
Public Class DictSuccess_Key
    Public Success_Keyy As String
End Class
''' <summary>
''' Has the same six fields, in the same order, as DictSmsSetting, DictYahooSetting and
''' DictFbSetting; only the type name tells them apart.
''' </summary>
Public Class DictGtalkSetting

    Public SettingNamee As String
    Public SMSApplicationn As String
    Public AppTypee As String
    Public SMSFormatt As String
    Public SMSToo As String
    Public SMSFromm As String

End Class
Public Class DictSmsSetting

    Public SettingNamee As String
    Public SMSApplicationn As String
    Public AppTypee As String
    Public SMSFormatt As String
    Public SMSToo As String
    Public SMSFromm As String

End Class
Public Class DictYahooSetting

    Public SettingNamee As String
    Public SMSApplicationn As String
    Public AppTypee As String
    Public SMSFormatt As String
    Public SMSToo As String
    Public SMSFromm As String

End Class
Public Class DictFbSetting

    Public SettingNamee As String
    Public SMSApplicationn As String
    Public AppTypee As String
    Public SMSFormatt As String
    Public SMSToo As String
    Public SMSFromm As String

End Class
Public Class DictOffer_Commission
    Public Servicee As String
    Public Phrasee As String
    Public Grammarr As String
    Public SenderIdd As String
End Class
Public Class DictOfferShortCode
    Public ShortCodee As String
    Public Offerr As String
End Class
Public Class DictExtraCommision
    Public Userr As String
    Public Servicee As String
    Public AppTypee As String
    Public Flatt As String
    Public Percc As String
    Public Commisionn As String
    Public Quantumm As String
    Public Activee As String
    Public Cntt As String
End Class
Public Class DictService_Down
    Public Userr As String
    Public Servicee As String
    Public AppTypee As String
    Public Activee As String
End Class
Public Class DictZalnoLio
    Public SettingNamee As String
    Public Servicee As String
    Public AppTypee As String
    Public RgNamee As String
    Public RgMobb As String
    Public RgPinn As String
    Public RgFromm As String
End Class
''' <summary>
''' Shares UserNamee, TypeNamee, BalanceCapp and Emaill with DictUserDetail, but its number field is
''' spelled Mobilenoo rather than MobileNumberr.
''' </summary>
Public Class DictUserNotify
    Public UserNamee As String
    Public Mobilenoo As String
    Public TypeNamee As String
    Public BalanceCapp As String
    Public Emaill As String

End Class
''' <summary>
''' Nine of these fields have the same names as fields of DictUserDetail; AllowedIPP exists only
''' here.
''' </summary>
Public Class DictModifyUserDetail
    Public UserNamee As String
    Public Uidd As String
    Public Pinn As String
    Public IsActivee As String
    Public Parentt As String
    Public TypeNamee As String
    Public DoAccountingg As String
    Public AllowedServicee As String
    Public NotAllowedServicee As String
    Public AllowedIPP As String
End Class

''' <summary>
''' Fields come in groups of three: a value, a _Time field and a _Buffer field for each of Timeout,
''' Inprocess, InProcess_Fail, Timeout_Succ and Timeout_Fail. The buffer names end in three r's.
''' ChannelIdd and Activee stand outside the groups.
''' </summary>
Public Class DictReProcess
    Public ChannelIdd As String
    Public Timeoutt As String
    Public Inprocesss As String
    Public Timeout_Timee As String
    Public Inprocess_Timee As String
    Public Timeout_Bufferrr As String
    Public Inprocess_Bufferrr As String
    Public InProcess_Faill As String
    Public InProcess_Fail_Timee As String
    Public InProcess_Fail_Bufferrr As String
    Public Timeout_Succc As String
    Public Timeout_Succ_Timee As String
    Public Timeout_Succ_Bufferrr As String
    Public Timeout_Faill As String
    Public Timeout_Fail_Timee As String
    Public Timeout_Fail_Bufferrr As String
    Public Activee As String
End Class
Public Class DictGlblSerShortName
    Public Servicee As String
    Public ShortNamee As String
End Class
''' <summary>
''' Starts with the two fields of DictGlblSerShortName and adds five more.
''' </summary>
Public Class DictGlobalServices
    Public Servicee As String
    Public ShortNamee As String
    Public RRR As String
    Public STVV As String
    Public BPP As String
    Public PPP As String
    Public DTHH As String
End Class

''' <summary>
''' Amounts and series each appear twice, under an allowed name and a not-allowed name
''' (AllowedAmntt/NtAllowedAmntt, Seriess/NtAllowedSeriess).
''' </summary>
Public Class DictChannelBalance
    Public ChannelIdd As String
    Public AllowedAmntt As String
    Public NtAllowedAmntt As String
    Public Minn As String
    Public Maxx As String
    Public AllowedUserss As String
    Public Delayy As String
    Public Seriess As String
    Public NtAllowedSeriess As String
End Class

Public Class DictCommonSettings
    Public KeyNamee As String
    Public Vall As String
End Class
Public Class DictSimSetting
    Public SettingNamee As String
    Public SimApplicationn As String
    Public AppTypee As String
    Public SenderIDD As String
    Public PauseSettingg As String
    Public Stkk As String

End Class
Public Class DictUssdSetting
    Public SettingNamee As String
    Public UssdApplicationn As String
    Public AppTypee As String
    Public SMSFormatt As String
    Public SMSFromm As String
    Public PauseSettingg As String
End Class
''' <summary>
''' Begins with the six fields of DictUssdSetting, in the same order, and adds twelve more.
''' </summary>
Public Class DictUssdStkSetting
    Public SettingNamee As String
    Public UssdApplicationn As String
    Public AppTypee As String
    Public SMSFormatt As String
    Public SMSFromm As String
    Public PauseSettingg As String
    Public AmtTagg As String
    Public MenuTagg As String
    Public OfferFormatt As String
    Public DynamicActivee As String
    Public NotAllowedTagg As String
    Public SubMenuu As String
    Public AllowedAmtt As String
    Public NotAllowedAmtt As String
    Public AllowedKeywordd As String
    Public NotAllowedKeywordd As String
    Public Regexx As String
    Public RegexActivee As String
End Class
Public Class DictPreUssd
    Public UssdAppp As String
    Public UssdTypee As String
    Public UssdFormatt As String
    Public pausesettingg As String
    Public UssdActivee As String
    Public RechargeAmtt As String
End Class
''' <summary>
''' Has the identical field list to DictPreUssd, including the lower-case pausesettingg.
''' </summary>
Public Class DictPreUssdStk
    Public UssdAppp As String
    Public UssdTypee As String
    Public UssdFormatt As String
    Public pausesettingg As String
    Public UssdActivee As String
    Public RechargeAmtt As String
End Class
Public Class DictCouponSetting
    Public SettingNamee As String
    Public Servicee As String
    Public Typee As String
    Public CouponModee As String
    Public Formatt As String
    Public CToo As String
    Public CFromm As String
    Public PauseSettingg As String
    Public SmsViaa As String
End Class

Public Class DictOffer_cross_check_active
    Public Servicee As String
    Public Activee As String
End Class

Public Class DictCheckQuantum
    Public ServiceApplicationn As String
    Public AppTypee As String
    Public Minn As String
    Public Maxx As String
    Public AllowedQuantumm As String
    Public NotAllowedQuantumm As String
    Public MinMobb As String
    Public MaxMobb As String
End Class


Public Class DictSmsTemplate
    Public TemplateNamee As String
    Public TemplateValuee As String
End Class
Public Class DictPersonalNotification
    Public UNamee As String
    Public ApiSuccesss As String
    Public ApiFaill As String
    Public Sourcee As String
End Class
Public Class DictFlip_Recharge_Rule
    Public servicee As String
    Public ser_typee As String
    Public rulee As String
    Public activee As String
End Class
''' <summary>
''' Same as DictFlip_Recharge_Rule, except that Amountt takes the place of rulee.
''' </summary>
Public Class DictFlip_Recharge_Rule_Cross_Check
    Public servicee As String
    Public ser_typee As String
    Public Amountt As String
    Public activee As String
End Class
''' <summary>
''' Same fields as DictExtraCommision, except that MinValuee and MaxValuee replace Quantumm.
''' </summary>
Public Class DictSurPlus
    Public Userr As String
    Public Servicee As String
    Public AppTypee As String
    Public Flatt As String
    Public Percc As String
    Public Commisionn As String
    Public MinValuee As String
    Public MaxValuee As String
    Public Activee As String
    Public Cntt As String
End Class
''' <summary>
''' Same ten fields, in the same order, as DictSurPlus.
''' </summary>
Public Class DictSurPlus_DMT
    Public Userr As String
    Public Servicee As String
    Public AppTypee As String
    Public Flatt As String
    Public Percc As String
    Public Commisionn As String
    Public MinValuee As String
    Public MaxValuee As String
    Public Activee As String
    Public Cntt As String
End Class
Public Class DictOffer
    Public SimApplicationn As String
    Public Offerr As String
End Class
Public Class DictDMTF
    Public ChannelIdd As String
    Public Logicc As String
    Public ApiUrll As String
    Public ApiTokenn As String
    Public Activee As String
End Class
Public Class DictRechargeApi
    Public SettingNamee As String
    Public SMSApplicationn As String
    Public AppTypee As String
    Public Logicc As String
    Public Urll As String
    Public Unamee As String
    Public Pwordd As String
    Public ApiFromm As String
End Class
Public Class DictCircle
    Public Circlee As String
    Public Seriess As String
End Class
''' <summary>
''' Both field names match fields of DictUserDetail.
''' </summary>
Public Class DictAlternateMob
    Public AlternateMobb As String
    Public MobileNumberr As String
End Class

Public Class DictBrasatix_Reconciliation
    Public ClientTransIDD As String
    Public RechargeMobilenoo As String
    Public Amountt As String
    Public Servicee As String
    Public SerTypee As String
    Public Statuss As String
End Class
''' <summary>
''' Nine fields in three groups of Grammer, Msg and Phrse, one group each for the Succ, Fail and
''' SerDwn prefixes; unlike its neighbours, it has no Dict prefix.
''' </summary>
Public Class MsgParser
    Public SuccGrammer As String
    Public SuccMsg As String
    Public SuccPhrse As String
    Public FailGrammer As String
    Public FailMsg As String
    Public FailPhrse As String
    Public SerDwnGrammer As String
    Public SerDwnMsg As String
    Public SerDwnPhrse As String
End Class
''' <summary>Finds which of the timeout amounts add up to a sum.</summary>
Public Class TestClass
    ''' <summary>
    ''' For amounts(1) to amounts(n), "S" for each amount in the first set that adds up to sum and
    ''' "F" for the others; {"False"} when no set does.
    ''' </summary>
    Public Function MatchValue(ByVal amounts As Object(), ByVal n As Integer, ByVal sum As Double) As String()
        ' Each mask from 1 to 2^n - 1 stands for one non-empty subset: bit i set means amounts(i +
        ' 1) is in it. With n = 0 the loop does not run, and the method falls through to
        ' {"False"}.
        For mask As Integer = 1 To (1 << n) - 1
            Dim total As Double = 0
            For i As Integer = 0 To n - 1
                ' Index 0 of amounts is never read, so the array needs at least n + 1 elements.
                ' Val reads only a leading number, so "20abc" counts as 20 and a non-numeric
                ' amount counts as 0.
                If (mask And (1 << i)) <> 0 Then total += Val(amounts(i + 1))
            Next
            ' This needs exact Double equality with sum. Masks are tried in increasing order and
            ' the first match wins: with amounts(1..3) = 10, 20, 30 and sum 30, mask 3 (10 + 20)
            ' matches before mask 4 (30 alone).
            If total = sum Then
                ' Maps each bit of the winning mask to a letter, lowest bit first, so the example
                ' above gives {"S", "S", "F"}, one entry per amount.
                Return Enumerable.Range(0, n).Select(Function(i) If((mask And (1 << i)) <> 0, "S", "F")).ToArray()
            End If
        Next
        ' Reached when no subset, including the full set, adds up to sum.
        Return {"False"}
    End Function
End Class
