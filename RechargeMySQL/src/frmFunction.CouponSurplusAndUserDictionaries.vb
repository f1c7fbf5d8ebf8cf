' Loads rows from several MySQL tables into form-level dictionaries: coupon settings, SMS
' templates, personal notification details, user contact details, user account details, surplus
' rules and extra-commission rules. The full-load methods walk a whole table, while the Update
' methods re-read the one row matching their arguments and replace only that entry. Every method
' follows the same path: open a connection from ConStr1, read rows, build an entry object, remove
' any entry under the same key, then add the new one. Any exception is caught and prepended to
' ErrorLogTab, so a failed load leaves the dictionary as it was up to the failing row.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Drawing.Color
Imports System.Math
Imports MySql.Data.MySqlClient
Imports System.Web
Imports agsXMPP
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

#Region "Settings Related To Coupon"

    ''' <summary>
    ''' Loads every CouponSetting row into CouponSettingDictionary without clearing it first, so
    ''' entries whose rows were deleted stay in memory. When two rows lowercase to the same key, the
    ''' later row in Service order replaces the earlier one.
    ''' </summary>
    Sub CouponSetting()
        Dim DictKey As String = ""
        Dim Services As String = ""
        Dim Apptype As String = ""
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select * from CouponSetting order by Service", cn)
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            DictKey = LCase(dr("settingname")).ToString
                            Services = LCase(dr("Service")).ToString
                            Apptype = LCase(dr("Type")).ToString
                            ' Key is settingname, Service and Type, all lowercased and joined with
                            ' "+"; for example "Welcome", "Mobile" and "Prepaid" become
                            ' "welcome+mobile+prepaid". Lookups must build the key the same way.
                            DictKey = DictKey + "+" + Services + "+" + Apptype
                            ' Removing before adding means a reload replaces an existing entry
                            ' instead of letting Add meet a key that is already present.
                            CouponSettingDictionary.Remove(DictKey)
                            Dim cps As New DictCouponSetting
                            ' The first four fields are stored lowercased to match the key, while
                            ' Format, CTo, CFrom, PauseSetting and SmsVia keep their stored case.
                            cps.SettingNamee = LCase(dr("settingname")).ToString
                            cps.Servicee = LCase(dr("Service")).ToString
                            cps.Typee = LCase(dr("Type")).ToString
                            cps.CouponModee = LCase(dr("CouponMode")).ToString
                            cps.Formatt = dr("Format").ToString
                            cps.CToo = dr("CTo").ToString
                            cps.CFromm = dr("CFrom").ToString
                            cps.PauseSettingg = dr("PauseSetting").ToString
                            cps.SmsViaa = dr("SmsVia").ToString
                            CouponSettingDictionary.Add(DictKey, cps)
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Prepends the timestamp, message and stack trace with nothing between them, so the
            ' newest error appears at the top of the log text.
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ' Inserted at position 0 after the error text, so the separator line ends up above its
            ' own error entry.
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes a single coupon setting after its row changes, using the same key and field rules
    ''' as CouponSetting.
    ''' </summary>
    Sub UpdateCouponSettingDict(ByVal ser As String, ByVal apptype As String, ByVal SettingName As String)
        Dim DictKey As String = ""
        Dim Services As String = ""
        Dim Apptypee As String = ""
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select * from CouponSetting where Service=@ser and Type=@apptype and settingname=@settingname", cn)
                    ' Nothing arguments are sent as empty strings, so they match only rows whose
                    ' column is empty rather than failing on a null parameter.
                    cmd.Parameters.AddWithValue("@ser", If(ser, ""))
                    cmd.Parameters.AddWithValue("@apptype", If(apptype, ""))
                    cmd.Parameters.AddWithValue("@settingname", If(SettingName, ""))
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        ' Only the first matching row is used. If no row matches, the method does
                        ' nothing, so an entry whose row was deleted is not removed here.
                        If dr.Read Then
                            DictKey = LCase(dr("settingname")).ToString
                            Services = LCase(dr("Service")).ToString
                            Apptypee = LCase(dr("Type")).ToString
                            ' The key is rebuilt from the row's own values rather than from the
                            ' arguments, so the stored text, lowercased, decides which entry is
                            ' replaced.
                            DictKey = DictKey + "+" + Services + "+" + Apptypee
                            CouponSettingDictionary.Remove(DictKey)
                            Dim cps As New DictCouponSetting
                            cps.SettingNamee = LCase(dr("settingname")).ToString
                            cps.Servicee = LCase(dr("Service")).ToString
                            cps.Typee = LCase(dr("Type")).ToString
                            cps.CouponModee = LCase(dr("CouponMode")).ToString
                            cps.Formatt = dr("Format").ToString
                            cps.CToo = dr("CTo").ToString
                            cps.CFromm = dr("CFrom").ToString
                            cps.PauseSettingg = dr("PauseSetting").ToString
                            cps.SmsViaa = dr("SmsVia").ToString
                            CouponSettingDictionary.Add(DictKey, cps)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

#End Region

#Region " Sms Template Dictionary "

    ''' <summary>
    ''' Loads every SmsTemplate row into SmsTemplateDictionary keyed by TemplateName exactly as
    ''' stored, with no lowercasing. Callers must therefore use the same spelling and case.
    ''' </summary>
    Sub ChckSmsTemplate()
        Dim DictKey As String = ""
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select * from SmsTemplate order by TemplateName", cn)
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            DictKey = dr("TemplateName").ToString
                            ' A later row with the same TemplateName replaces the earlier one, and
                            ' templates deleted from the table stay in the dictionary because it
                            ' is never cleared.
                            SmsTemplateDictionary.Remove(DictKey)
                            Dim tmpl As New DictSmsTemplate
                            tmpl.TemplateNamee = dr("TemplateName").ToString
                            tmpl.TemplateValuee = dr("TemplateValue").ToString
                            SmsTemplateDictionary.Add(DictKey, tmpl)
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

#End Region

#Region " Personal Notification List "

    ''' <summary>
    ''' Fills CheckPersonalNotification with one entry per UName, holding the ApiSuccess, ApiFail
    ''' and Source values as strings. The key is UName as stored.
    ''' </summary>
    Sub CheckPersonalNotificationDetail()
        Dim DictKey As String = ""
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select * from PersonalNotification order by UName", cn)
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            DictKey = dr("UName").ToString
                            ' Remove before Add lets this method run again to pick up changed
                            ' rows, and a duplicate UName keeps the last row read.
                            CheckPersonalNotification.Remove(DictKey)
                            Dim pn As New DictPersonalNotification
                            pn.UNamee = dr("UName").ToString
                            pn.ApiSuccesss = dr("ApiSuccess").ToString
                            pn.ApiFaill = dr("ApiFail").ToString
                            pn.Sourcee = dr("Source").ToString
                            CheckPersonalNotification.Add(DictKey, pn)
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

#End Region

#Region " CheckUserNotification Fill "

    ''' <summary>
    ''' Loads contact and balance-cap details for every user into NotifyUserDetailDictionary. Only
    ''' the five listed columns are selected, and every value is kept as a string, BalanceCap
    ''' included.
    ''' </summary>
    Sub CheckUserNotification()
        Dim DictKey As String = ""
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select UName,MobileNo,Email,TypeName,BalanceCap from UserInfo order by UName", cn)
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            DictKey = dr("UName").ToString
                            ' Re-running the load overwrites existing users' entries, but users
                            ' removed from UserInfo keep their old entries.
                            NotifyUserDetailDictionary.Remove(DictKey)
                            Dim un As New DictUserNotify
                            un.UserNamee = dr("UName").ToString
                            un.Mobilenoo = dr("MobileNo").ToString
                            un.Emaill = dr("Email").ToString
                            un.TypeNamee = dr("TypeName").ToString
                            un.BalanceCapp = dr("BalanceCap").ToString

                            NotifyUserDetailDictionary.Add(DictKey, un)
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

#End Region

#Region "Modify User Detail "

    ''' <summary>
    ''' Loads account details for every user into ModifyUserDictionary keyed by UName. It uses a
    ''' second query on UserInfo separate from CheckUserNotification, so each dictionary can be
    ''' refreshed on its own.
    ''' </summary>
    Sub ModifyUserDetail()
        Dim DictKey As String = ""
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select UName,Uid,Pin,IsActive,TypeName,parent, DoAccounting, AllowedService from UserInfo order by UName", cn)
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            ' Unlike the other loaders, UName and most fields below are assigned
                            ' straight from the reader without ToString. They therefore depend on
                            ' implicit conversion from the column value to each member's type.
                            DictKey = dr("UName")
                            ModifyUserDictionary.Remove(DictKey)
                            Dim mu As New DictModifyUserDetail
                            mu.UserNamee = dr("UName")
                            ' Uid and Pin are the only fields converted explicitly to strings in
                            ' this method.
                            mu.Uidd = dr("Uid").ToString
                            mu.Pinn = dr("Pin").ToString
                            mu.IsActivee = dr("IsActive")
                            mu.TypeNamee = dr("TypeName")
                            mu.Parentt = dr("parent")
                            mu.DoAccountingg = dr("DoAccounting")
                            mu.AllowedServicee = dr("AllowedService")
                            ModifyUserDictionary.Add(DictKey, mu)
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

#End Region

#Region "Surplus Checking & Setting"

    ''' <summary>
    ''' Refreshes one surplus rule identified by user, service and app type, keeping the key format
    ''' used by SurPlusLoad so the new entry replaces the one loaded at startup.
    ''' </summary>
    Sub UpdateSurplusDict(ByVal user As String, ByVal serr As String, ByVal apptype As String)
        Dim UserApp As String = ""
        Dim UserServ As String = ""
        Dim AppTyp As String = ""
        ' Because at most one row is read, cnt is always 1 when stored. The row-position meaning
        ' that SurPlusLoad gives it does not carry over to refreshed entries.
        Dim cnt As Integer = 0
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select * from SurPlus where User=@user and service=@serr and apptype=@apptype", cn)
                    cmd.Parameters.AddWithValue("@user", If(user, ""))
                    cmd.Parameters.AddWithValue("@serr", If(serr, ""))
                    cmd.Parameters.AddWithValue("@apptype", If(apptype, ""))
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        If dr.Read Then
                            UserApp = dr("User").ToString
                            UserServ = LCase(dr("Service").ToString)
                            AppTyp = LCase(dr("AppType").ToString)
                            ' User keeps its case while Service and AppType are lowercased; for
                            ' example "U100", "Mobile" and "App" give "U100+mobile+app". The
                            ' object fields below keep the original case of all three.
                            UserApp = UserApp + "+" + UserServ + "+" + AppTyp
                            SurPlusDictionary.Remove(UserApp)
                            cnt = cnt + 1
                            Dim srup As New DictSurPlus
                            srup.Userr = dr("User").ToString
                            srup.Servicee = dr("Service").ToString
                            srup.AppTypee = dr("AppType").ToString
                            srup.Flatt = dr("Flat").ToString
                            srup.Percc = dr("Perc").ToString
                            srup.Commisionn = dr("Commision").ToString
                            ' The MinValuee and MaxValuee column names carry the trailing "e" in
                            ' the table itself, and the values are held as text like the rest.
                            srup.MinValuee = dr("MinValuee").ToString
                            srup.MaxValuee = dr("MaxValuee").ToString
                            srup.Activee = dr("Active").ToString
                            srup.Cntt = cnt
                            SurPlusDictionary.Add(UserApp, srup)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole SurPlus table with the same key rule as UpdateSurplusDict. Entries are
    ''' replaced but never cleared, so rules deleted from the table remain active in memory until
    ''' the application restarts.
    ''' </summary>
    Sub SurPlusLoad()
        Dim UserApp As String = ""
        Dim UserServ As String = ""
        Dim AppTyp As String = ""
        ' Counts rows read in User order, so each entry records its 1-based read position; the
        ' third row read gets Cntt = 3, even when it replaces an earlier entry with the same key.
        Dim cnt As Integer = 0
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select * from SurPlus order by User", cn)
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            UserApp = dr("User").ToString
                            UserServ = LCase(dr("Service").ToString)
                            AppTyp = LCase(dr("AppType").ToString)
                            UserApp = UserApp + "+" + UserServ + "+" + AppTyp
                            SurPlusDictionary.Remove(UserApp)
                            cnt = cnt + 1
                            Dim srup As New DictSurPlus
                            ' User, Service and AppType are assigned without ToString here, unlike
                            ' in UpdateSurplusDict, so they rely on implicit conversion of the
                            ' reader value.
                            srup.Userr = dr("User")
                            srup.Servicee = dr("Service")
                            srup.AppTypee = dr("AppType")
                            srup.Flatt = dr("Flat").ToString
                            srup.Percc = dr("Perc").ToString
                            srup.Commisionn = dr("Commision").ToString
                            srup.MinValuee = dr("MinValuee").ToString
                            srup.MaxValuee = dr("MaxValuee").ToString
                            srup.Activee = dr("Active").ToString
                            srup.Cntt = cnt
                            SurPlusDictionary.Add(UserApp, srup)
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
#End Region

#Region "ExtraCommision Setting"

    ''' <summary>
    ''' Refreshes one extra-commission rule in ExtraCommDictionary, using the same key rule as the
    ''' surplus methods: user as stored, service and app type lowercased, joined with "+".
    ''' </summary>
    Sub UpdateExtraCommisionDict(ByVal user As String, ByVal serr As String, ByVal apptype As String)
        Dim UserApp As String = ""
        Dim UserServ As String = ""
        Dim AppTyp As String = ""
        Dim cnt As Integer = 0
        Try
            Using cn As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand("select * from ExtraCommision where User=@user and service=@serr and apptype=@apptype", cn)
                    cmd.Parameters.AddWithValue("@user", If(user, ""))
                    cmd.Parameters.AddWithValue("@serr", If(serr, ""))
                    cmd.Parameters.AddWithValue("@apptype", If(apptype, ""))
                    cn.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        ' Only the first matching row is taken. When none matches, any existing
                        ' entry under that key is left unchanged.
                        If dr.Read Then
                            UserApp = dr("User").ToString
                            UserServ = LCase(dr("Service").ToString)
                            AppTyp = LCase(dr("AppType").ToString)
                            UserApp = UserApp + "+" + UserServ + "+" + AppTyp
                            ExtraCommDictionary.Remove(UserApp)
                            ' As in UpdateSurplusDict, cnt can only reach 1, so every refreshed
                            ' entry stores Cntt = 1.
                            cnt = cnt + 1
                            Dim srup As New DictExtraCommision
                            srup.Userr = dr("User").ToString
                            srup.Servicee = dr("Service").ToString
                            srup.AppTypee = dr("AppType").ToString
                            srup.Flatt = dr("Flat").ToString
                            srup.Percc = dr("Perc").ToString
                            srup.Commisionn = dr("Commision").ToString
                            ' Quantum takes the place of the minimum and maximum values held by
                            ' surplus entries; the other fields match the surplus layout and are
                            ' kept as strings.
                            srup.Quantumm = dr("Quantum").ToString
                            srup.Activee = dr("Active").ToString
                            srup.Cntt = cnt
                            ExtraCommDictionary.Add(UserApp, srup)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub


#End Region

End Class
