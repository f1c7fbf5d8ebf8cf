''' <summary>
''' Plain field holders with no behavior; each class only groups public values, and DictSimSync has
''' no members at all.
''' </summary>
Public Class DictExtra_Msg_Parser
    Public ChannelIdd As String
    Public Servicee As String
    Public Rr_2_Stvv As String
    Public Stv_2_Rrr As String
End Class

Public Class DictPreSms
    Public SMSApplicationn As String
    Public AppTypee As String
    Public SMSFormatt As String
    Public SMSToo As String
    Public RechargeAmtt As String
    Public SmsActivee As String
End Class

Public Class DictMasterSimSetting
    Public SimSettingNamee As String
    Public ObjSimSettingNamee As Object
End Class

Public Class DictSimSync
End Class
