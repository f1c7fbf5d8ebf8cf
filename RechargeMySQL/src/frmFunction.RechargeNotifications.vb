' Sends SMS notifications for a recharge success, a recharge failure and a credit reversal, using
' templates and settings held in shared MainModule dictionaries. Each notification method first
' reads the "NotifyVia" setting and goes on only when it equals "Sms". It then looks up a named
' template, replaces placeholder tokens with the call's values, and passes the text to SendSMS.
' SendSMS puts the number and the escaped message into a configured URL, makes a web request and
' returns the trimmed response body. Errors are prepended to the shared MainModule.ErrorLogTab
' text under a separator line, so the newest entry is at the top.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Math
Imports System.Web
Imports System.String
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Builds the message from the "RechargeSuccess" template. The tokens are &lt;SERVICE&gt;,
   ''' &lt;MOBILENO&gt;, &lt;AMOUNT&gt;, &lt;TRID&gt; and &lt;DATE&gt;, and the numeric arguments
   ''' are turned into text implicitly by Replace.
   ''' </summary>
   Public Sub RechargeSuccessNotification(ByVal RechargeMobNo As Long, ByVal Amount As Integer, ByVal TransId As String, ByVal Service As String)

        Try
            Dim msg As String = ""
            Dim msg_subjectt = ""
            Dim notif_via = ""
            ' If the key is missing, notif_via stays empty, so no SMS is sent.
            If MainModule.GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                ' The setting is held as Object, so Vall is resolved by late binding at run time.
                Dim SearchNotifyVAll As Object = MainModule.GlobalSettingDict.Item("NotifyVia")
                notif_via = SearchNotifyVAll.Vall.ToString
            End If
            If notif_via = "Sms" Then

                msg = ""
                If MainModule.SmsTemplateDictionary.ContainsKey("RechargeSuccess") = True Then
                    Dim Search_TemplateName_MsgId As Object = MainModule.SmsTemplateDictionary.Item("RechargeSuccess")
                    msg = Search_TemplateName_MsgId.TemplateValuee.ToString
                End If
                ' A missing or empty template skips sending without any log entry.
                If msg <> String.Empty Then
                    Dim updated_date = Date.Now
                    msg = msg.Replace("<SERVICE>", Service)
                    msg = msg.Replace("<MOBILENO>", RechargeMobNo)
                    msg = msg.Replace("<AMOUNT>", Amount)
                    msg = msg.Replace("<TRID>", TransId)
                    ' The timestamp is the time the message is built, converted to text with the
                    ' current culture's date format.
                    msg = msg.Replace("<DATE>", updated_date)

                    ' The return value of SendSMS is ignored; failures inside it are logged there,
                    ' not here.
                    SendSMS(RechargeMobNo, msg)
                End If
            End If
        Catch ex As Exception
            MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)

            ' Inserted at position 0 after the entry, so the separator sits above it in the log.
            MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same flow as RechargeSuccessNotification, with the "RechargeFail" template and
    ''' the same five tokens.
    ''' </summary>
    Public Sub RechargeFailNotification(ByVal RechargeMobNo As Long, ByVal Amount As Integer, ByVal TransId As String, ByVal Service As String)

        Dim msg As String = ""
        Dim msg_subjectt = ""
        Dim notif_via = ""
        Dim msg_bodyy = ""
        Try
            If MainModule.GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                Dim SearchNotifyVAll As Object = MainModule.GlobalSettingDict.Item("NotifyVia")
                notif_via = SearchNotifyVAll.Vall.ToString
            End If
            If notif_via = "Sms" Then

                msg = ""
                If MainModule.SmsTemplateDictionary.ContainsKey("RechargeFail") Then
                    Dim Search_TemplateName_MsgId As Object = MainModule.SmsTemplateDictionary.Item("RechargeFail")
                    msg = Search_TemplateName_MsgId.TemplateValuee.ToString
                End If
                If msg <> String.Empty Then
                    Dim updated_date = Date.Now
                    msg = msg.Replace("<SERVICE>", Service)
                    msg = msg.Replace("<MOBILENO>", RechargeMobNo)
                    msg = msg.Replace("<AMOUNT>", Amount)
                    msg = msg.Replace("<TRID>", TransId)
                    msg = msg.Replace("<DATE>", updated_date)

                    SendSMS(RechargeMobNo, msg)
                End If
            End If
        Catch ex As Exception
            MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)

            MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' The SMS goes to CreditMobNo, but &lt;NAME&gt; and &lt;USERID&gt; come from the user record
    ''' of DebitMobNo. This template gets no date token.
    ''' </summary>
    Public Sub RevertCreditNotification(ByVal CreditMobNo As Long, ByVal AmountCredited As Integer, ByVal NewBalance As Integer, ByVal DebitMobNo As Long)

        Dim msg As String = ""
        Dim msg_subjectt = ""
        Dim notif_via = ""
        Dim NamE = ""
        Dim Uid = ""
        Try
            Dim SearchLoginDetailwithmobnoObj As Object = New Object
            ' If DebitMobNo has no entry, NamE and Uid stay empty, so their tokens become blank.
            If MainModule.UserDetailDictionary.ContainsKey(DebitMobNo) = True Then
                SearchLoginDetailwithmobnoObj = MainModule.UserDetailDictionary.Item(DebitMobNo)
                NamE = SearchLoginDetailwithmobnoObj.UserNamee.ToString
                Uid = SearchLoginDetailwithmobnoObj.uidd.ToString
            End If
            Dim SearchNotifyVAllobj As Object = New Object
            If MainModule.GlobalSettingDict.ContainsKey("NotifyVia") Then
                SearchNotifyVAllobj = MainModule.GlobalSettingDict.Item("NotifyVia")
                notif_via = SearchNotifyVAllobj.Vall.ToString
            End If
            If notif_via = "Sms" Then
                msg = ""
                If MainModule.SmsTemplateDictionary.ContainsKey("RevertCredit") Then
                    Dim Search_TemplateName_MsgId As Object = MainModule.SmsTemplateDictionary.Item("RevertCredit")
                    msg = Search_TemplateName_MsgId.TemplateValuee.ToString
                End If
                If msg <> String.Empty Then
                    msg = msg.Replace("<AMOUNT>", AmountCredited)
                    msg = msg.Replace("<BALANCE>", NewBalance)
                    msg = msg.Replace("<MOBILENO>", CreditMobNo)
                    msg = msg.Replace("<NAME>", NamE)
                    msg = msg.Replace("<USERID>", Uid)

                    SendSMS(CreditMobNo, msg)
                End If
            End If
        Catch ex As Exception
            MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)

            MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>
    ''' Declared with no As clause, so it returns Object. On success that is the trimmed response
    ''' body, and on failure it is an error text.
    ''' </summary>
    Public Function SendSMS(ByVal MobNo As Long, ByVal Message As String)

        Dim url As Object = MainModule.InternetUrl4rmSettting
        ' The placeholders here are lowercase, unlike the template tokens. The mobile number is
        ' inserted without escaping.
        url = url.Replace("<mobileno>", MobNo)
        ' Escaping keeps spaces and symbols from breaking the query. For example, "Rs 10 & ok"
        ' becomes "Rs%2010%20%26%20ok".
        url = url.Replace("<message>", Uri.EscapeDataString(Message))
        Dim oReq As System.Net.WebRequest
        Dim oResp As System.Net.WebResponse
        Dim html As String
        Dim reader As StreamReader
        Dim input As Stream
        Try
            ' GetResponse throws on network failures and on HTTP error statuses, and both land in
            ' the Catch below.
            oReq = System.Net.WebRequest.Create(url)
            oResp = oReq.GetResponse()
            input = oResp.GetResponseStream()
            reader = New StreamReader(input)
            html = reader.ReadToEnd()
            html = Strings.Trim(html)

        Catch ex As Exception
            ' The caller gets the exception message, the full URL and the suffix "..3" in place of
            ' a response body.
            html = ex.Message & " " & url & "..3"
            MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)

            MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, "=========================================================================================================")
        Finally
            ' Only objects that were actually created are closed. Closing the reader also closes
            ' the response stream.
            If reader IsNot Nothing Then reader.Close()
            If oResp IsNot Nothing Then oResp.Close()
        End Try
        Return html

    End Function

End Class
