' Builds and sends SMS notices for balance transfers and their reversals. One group of methods
' takes a mode argument, where "dmt" selects a separate template; the other group always uses the
' plain templates. Each method follows the same path: it looks up the other party's name and user
' id in UserDetailDictionary, reads the NotifyVia setting from GlobalSettingDict, picks a template
' from SmsTemplateDictionary, fills in its placeholders and hands the text to SendSMS for the
' recipient's number. The three dictionaries are read here but never changed; an empty settings or
' template dictionary means no SMS is sent. Failures never reach the caller; they are prepended to
' the shared ErrorLogTab string instead.
Imports System.Data.OleDb

Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form


#Region "Notification Payment"
    ''' <summary>
    ''' Notifies the credited party, CreditMobNo, of money received. The name and user id in the
    ''' text come from the paying number, DebitMobNo, so the message names the other side of the
    ''' transfer. A mode of exactly "dmt" selects the PaymentCreditDmt template; any other value
    ''' selects PaymentCredit.
    ''' </summary>
    Public Sub PaymentCreditNotification_DMT(CreditMobNo As Long, AmountReceived As Integer, NewBalance As Integer, DebitMobNo As Long, mode As String)
        Dim NotifyVia = ""
        Dim UName = ""
        Dim Uid = ""
        Dim SmsText As String = ""
        Try
            Dim DbtUserDet = New Object()
            ' An unknown payer number is not an error: UName and Uid stay empty, so <NAME> and
            ' <USERID> are replaced with nothing. DbtUserDet is typed Object, so UserNamee and
            ' uidd are resolved by late binding at run time, and a stored item lacking them throws
            ' into the Catch.
            If UserDetailDictionary.ContainsKey(DebitMobNo) Then
                DbtUserDet = UserDetailDictionary.Item(DebitMobNo)
                UName = DbtUserDet.UserNamee.ToString()
                Uid = DbtUserDet.uidd.ToString()
            End If
            Dim chkNotify = New Object()
            ' If the NotifyVia setting is missing, NotifyVia stays empty, fails the "Sms" test
            ' below and nothing is sent, with no log entry.
            If GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                chkNotify = GlobalSettingDict.Item("NotifyVia")
                NotifyVia = chkNotify.Vall.ToString
            End If
            ' Unless Option Compare Text is in effect, this is an exact, case-sensitive match, so
            ' a setting of "SMS" or "sms" also skips sending.
            If NotifyVia = "Sms" Then
                SmsText = ""
                If mode = "dmt" Then
                    If SmsTemplateDictionary.ContainsKey("PaymentCreditDmt") Then
                        Dim smspayment = SmsTemplateDictionary.Item("PaymentCreditDmt")
                        SmsText = smspayment.TemplateValuee.ToString
                    End If
                Else
                    If SmsTemplateDictionary.ContainsKey("PaymentCredit") Then
                        Dim smspayment = SmsTemplateDictionary.Item("PaymentCredit")
                        SmsText = smspayment.TemplateValuee.ToString
                    End If
                End If
                ' A missing template key and an empty template value both leave SmsText empty,
                ' which skips the send rather than texting a blank message.
                If SmsText <> String.Empty Then
                    ' Placeholders are replaced one after another, and the Integer and Long
                    ' arguments become their decimal text. For example, "Got <AMOUNT>, bal
                    ' <BALANCE>" with AmountReceived 500 and NewBalance 1200 becomes "Got 500, bal
                    ' 1200". Replace does nothing for a token the template lacks. Because <NAME>
                    ' is filled before <USERID>, a user name containing "<USERID>" would itself
                    ' get the id.
                    SmsText = SmsText.Replace("<AMOUNT>", AmountReceived)
                    SmsText = SmsText.Replace("<BALANCE>", NewBalance)
                    SmsText = SmsText.Replace("<MOBILENO>", CreditMobNo)
                    SmsText = SmsText.Replace("<NAME>", UName)
                    SmsText = SmsText.Replace("<USERID>", Uid)
                    ' The SMS goes to the credited number, the same value used for <MOBILENO>, not
                    ' to the payer.
                    SendSMS(CreditMobNo, SmsText)
                End If
            End If
        Catch ex As Exception
            ' Both Insert(0) calls put text at the top, so the newest entry comes first. Because
            ' the separator is inserted second, it sits above the timestamped message and stack
            ' trace. Nothing is rethrown, so the caller cannot tell that the notice failed.
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message + ex.StackTrace + vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Notifies the debited party, DebitedMobNo, of a deduction. The lookup here is on CreditMobNo,
    ''' so the text names the receiver of the funds. A mode of "dmt" picks PaymentDebitDmt;
    ''' otherwise PaymentDebit is used.
    ''' </summary>
    Public Sub PaymentDebitNotification_DMT(DebitedMobNo As Long, AmountDebited As Integer, NewBalance As Integer, CreditMobNo As Long, mode As String)
        Dim NotifyVia = ""
        Dim SmsText As String = ""
        Dim UName = ""
        Dim Uid = ""
        Try
            ' Unlike the credit method, the user record and setting are declared inside their If
            ' blocks; this only narrows their scope and does not change the result.
            If UserDetailDictionary.ContainsKey(CreditMobNo) Then
                Dim DbtUserDet = UserDetailDictionary.Item(CreditMobNo)
                UName = DbtUserDet.UserNamee.ToString()
                Uid = DbtUserDet.uidd.ToString()
            End If
            If GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                Dim chkNotify = GlobalSettingDict.Item("NotifyVia")
                NotifyVia = chkNotify.Vall.ToString
            End If
            If NotifyVia = "Sms" Then
                SmsText = ""
                If mode = "dmt" Then
                    If SmsTemplateDictionary.ContainsKey("PaymentDebitDmt") Then
                        Dim smspayment = SmsTemplateDictionary.Item("PaymentDebitDmt")
                        SmsText = smspayment.TemplateValuee.ToString
                    End If
                Else
                    If SmsTemplateDictionary.ContainsKey("PaymentDebit") Then
                        Dim smspayment = SmsTemplateDictionary.Item("PaymentDebit")
                        SmsText = smspayment.TemplateValuee.ToString
                    End If
                End If
                If SmsText <> String.Empty Then
                    SmsText = SmsText.Replace("<AMOUNT>", AmountDebited)
                    SmsText = SmsText.Replace("<BALANCE>", NewBalance)
                    ' <MOBILENO> gets the debited number, which is also where the SMS is sent.
                    SmsText = SmsText.Replace("<MOBILENO>", DebitedMobNo)
                    SmsText = SmsText.Replace("<NAME>", UName)
                    SmsText = SmsText.Replace("<USERID>", Uid)
                    SendSMS(DebitedMobNo, SmsText)
                End If
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message + ex.StackTrace + vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Sends a reversal notice to DebitMobNo that names the CreditMobNo user. It chooses
    ''' RevertDebitDmt for mode "dmt" and RevertDebit otherwise. Its parameters are laid out the
    ''' same way as PaymentDebitNotification_DMT.
    ''' </summary>
    Public Sub RevertDebitNotification_DMT(DebitMobNo As Long, AmountDebited As Integer, NewBalance As Integer, CreditMobNo As Long, mode As String)
        Dim NotifyVia = ""
        Dim SmsText As String = ""
        Dim UName = ""
        Dim Uid = ""
        Try
            Dim DbtUserDet = New Object()
            ' A missing counterparty leaves the name and id blank, but the notice is still sent if
            ' a template exists.
            If UserDetailDictionary.ContainsKey(CreditMobNo) Then
                DbtUserDet = UserDetailDictionary.Item(CreditMobNo)
                UName = DbtUserDet.UserNamee.ToString()
                Uid = DbtUserDet.uidd.ToString()
            End If
            Dim chkNotify = New Object()
            If GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                chkNotify = GlobalSettingDict.Item("NotifyVia")
                NotifyVia = chkNotify.Vall.ToString
            End If
            If NotifyVia = "Sms" Then
                SmsText = ""
                If mode = "dmt" Then
                    If SmsTemplateDictionary.ContainsKey("RevertDebitDmt") Then
                        Dim smspayment = SmsTemplateDictionary.Item("RevertDebitDmt")
                        SmsText = smspayment.TemplateValuee.ToString
                    End If
                Else
                    If SmsTemplateDictionary.ContainsKey("RevertDebit") Then
                        Dim smspayment = SmsTemplateDictionary.Item("RevertDebit")
                        SmsText = smspayment.TemplateValuee.ToString
                    End If
                End If
                If SmsText <> String.Empty Then
                    SmsText = SmsText.Replace("<AMOUNT>", AmountDebited)
                    SmsText = SmsText.Replace("<BALANCE>", NewBalance)
                    ' The balance shown is whatever NewBalance the caller passes; no amount is
                    ' recomputed here.
                    SmsText = SmsText.Replace("<MOBILENO>", DebitMobNo)
                    SmsText = SmsText.Replace("<NAME>", UName)
                    SmsText = SmsText.Replace("<USERID>", Uid)
                    SendSMS(DebitMobNo, SmsText)
                End If
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message + ex.StackTrace + vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Reversal notice for the credited side: it sends to CreditMobNo, names the DebitMobNo user,
    ''' and chooses RevertCreditDmt for mode "dmt" or RevertCredit otherwise. Its parameters are
    ''' laid out the same way as PaymentCreditNotification_DMT.
    ''' </summary>
    Public Sub RevertCreditNotification_DMT(CreditMobNo As Long, AmountCredited As Integer, NewBalance As Integer, DebitMobNo As Long, mode As String)
        Dim SmsText As String = ""
        Dim NotifyVia = ""
        Dim UName = ""
        Dim Uid = ""
        Try
            Dim DbtUserDet = New Object()
            If UserDetailDictionary.ContainsKey(DebitMobNo) Then
                DbtUserDet = UserDetailDictionary.Item(DebitMobNo)
                UName = DbtUserDet.UserNamee.ToString()
                Uid = DbtUserDet.uidd.ToString()
            End If
            Dim chkNotify = New Object()
            If GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                chkNotify = GlobalSettingDict.Item("NotifyVia")
                NotifyVia = chkNotify.Vall.ToString
            End If
            If NotifyVia = "Sms" Then
                SmsText = ""
                If mode = "dmt" Then
                    ' Only the exact lowercase "dmt" reaches this branch; "DMT" or an empty mode
                    ' falls through to the RevertCredit template.
                    If SmsTemplateDictionary.ContainsKey("RevertCreditDmt") Then
                        Dim smspayment = SmsTemplateDictionary.Item("RevertCreditDmt")
                        SmsText = smspayment.TemplateValuee.ToString
                    End If
                Else
                    If SmsTemplateDictionary.ContainsKey("RevertCredit") Then
                        Dim smspayment = SmsTemplateDictionary.Item("RevertCredit")
                        SmsText = smspayment.TemplateValuee.ToString
                    End If
                End If
                If SmsText <> String.Empty Then
                    SmsText = SmsText.Replace("<AMOUNT>", AmountCredited)
                    SmsText = SmsText.Replace("<BALANCE>", NewBalance)
                    ' Recipient and <MOBILENO> are both CreditMobNo, while <NAME> and <USERID>
                    ' describe DebitMobNo.
                    SmsText = SmsText.Replace("<MOBILENO>", CreditMobNo)
                    SmsText = SmsText.Replace("<NAME>", UName)
                    SmsText = SmsText.Replace("<USERID>", Uid)
                    SendSMS(CreditMobNo, SmsText)
                End If
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message + ex.StackTrace + vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>
    ''' Variant of PaymentCreditNotification_DMT without a mode argument. It uses the same payer
    ''' lookup and the same recipient but only ever reads the PaymentCredit template, so it behaves
    ''' like the DMT version called with any mode other than "dmt".
    ''' </summary>
    Public Sub PaymentCreditNotification(CreditMobNo As Long, AmountReceived As Integer, NewBalance As Integer, DebitMobNo As Long)
        Dim NotifyVia = ""
        Dim SmsText As String = ""
        Dim UName = ""
        Dim Uid = ""
        Try
            Dim DbtUserDet = New Object()
            If UserDetailDictionary.ContainsKey(DebitMobNo) Then
                DbtUserDet = UserDetailDictionary.Item(DebitMobNo)
                UName = DbtUserDet.UserNamee.ToString()
                Uid = DbtUserDet.uidd.ToString()
            End If
            Dim chkNotify = New Object()
            If GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                chkNotify = GlobalSettingDict.Item("NotifyVia")
                NotifyVia = chkNotify.Vall.ToString
            End If
            If NotifyVia = "Sms" Then
                SmsText = ""
                ' With no PaymentCredit template configured, SmsText stays empty and the check
                ' below suppresses the send.
                If SmsTemplateDictionary.ContainsKey("PaymentCredit") Then
                    Dim smspayment = SmsTemplateDictionary.Item("PaymentCredit")
                    SmsText = smspayment.TemplateValuee.ToString
                End If
                If SmsText <> String.Empty Then
                    SmsText = SmsText.Replace("<AMOUNT>", AmountReceived)
                    SmsText = SmsText.Replace("<BALANCE>", NewBalance)
                    SmsText = SmsText.Replace("<MOBILENO>", CreditMobNo)
                    SmsText = SmsText.Replace("<NAME>", UName)
                    SmsText = SmsText.Replace("<USERID>", Uid)
                    ' SendSMS is the last step, so an exception it raises is caught by the same
                    ' handler and logged like a lookup failure.
                    SendSMS(CreditMobNo, SmsText)
                End If
            End If

        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message + ex.StackTrace + vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Plain counterpart of PaymentDebitNotification_DMT that always uses the PaymentDebit
    ''' template. The debited number receives the SMS, and the credited user's name and id fill the
    ''' text.
    ''' </summary>
    Public Sub PaymentDebitNotification(DebitedMobNo As Long, AmountDebited As Integer, NewBalance As Integer, CreditMobNo As Long)
        Dim NotifyVia = ""
        Dim SmsText As String = ""
        Dim UName = ""
        Dim Uid = ""
        Try

            ' An unknown CreditMobNo leaves the name and id empty; the SMS is still sent with
            ' those tokens blanked.
            If UserDetailDictionary.ContainsKey(CreditMobNo) Then
                Dim DbtUserDet = UserDetailDictionary.Item(CreditMobNo)
                UName = DbtUserDet.UserNamee.ToString()
                Uid = DbtUserDet.uidd.ToString()
            End If

            If GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                Dim chkNotify = GlobalSettingDict.Item("NotifyVia")
                NotifyVia = chkNotify.Vall.ToString
            End If
            If NotifyVia = "Sms" Then
                SmsText = ""
                ' No mode check happens here, so a "PaymentDebitDmt" template is never used by
                ' this method.
                If SmsTemplateDictionary.ContainsKey("PaymentDebit") Then
                    Dim smspayment = SmsTemplateDictionary.Item("PaymentDebit")
                    SmsText = smspayment.TemplateValuee.ToString
                End If
                If SmsText <> String.Empty Then
                    SmsText = SmsText.Replace("<AMOUNT>", AmountDebited)
                    SmsText = SmsText.Replace("<BALANCE>", NewBalance)
                    SmsText = SmsText.Replace("<MOBILENO>", DebitedMobNo)
                    SmsText = SmsText.Replace("<NAME>", UName)
                    SmsText = SmsText.Replace("<USERID>", Uid)
                    SendSMS(DebitedMobNo, SmsText)
                End If
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message + ex.StackTrace + vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Plain counterpart of RevertDebitNotification_DMT that always uses the RevertDebit template.
    ''' The recipient is DebitMobNo and the user named in the text is CreditMobNo.
    ''' </summary>
    Public Sub RevertDebitNotification(DebitMobNo As Long, AmountDebited As Integer, NewBalance As Integer, CreditMobNo As Long)
        Dim NotifyVia = ""
        Dim SmsText As String = ""
        Dim UName = ""
        Dim Uid = ""
        Try
            Dim DbtUserDet = New Object()
            If UserDetailDictionary.ContainsKey(CreditMobNo) Then
                DbtUserDet = UserDetailDictionary.Item(CreditMobNo)
                UName = DbtUserDet.UserNamee.ToString()
                Uid = DbtUserDet.uidd.ToString()
            End If
            Dim chkNotify = New Object()
            If GlobalSettingDict.ContainsKey("NotifyVia") = True Then
                chkNotify = GlobalSettingDict.Item("NotifyVia")
                NotifyVia = chkNotify.Vall.ToString
            End If
            If NotifyVia = "Sms" Then
                SmsText = ""
                ' If RevertDebit is absent, the method ends without sending and without logging
                ' anything.
                If SmsTemplateDictionary.ContainsKey("RevertDebit") Then
                    Dim smspayment = SmsTemplateDictionary.Item("RevertDebit")
                    SmsText = smspayment.TemplateValuee.ToString
                End If
                If SmsText <> String.Empty Then
                    SmsText = SmsText.Replace("<AMOUNT>", AmountDebited)
                    SmsText = SmsText.Replace("<BALANCE>", NewBalance)
                    SmsText = SmsText.Replace("<MOBILENO>", DebitMobNo)
                    SmsText = SmsText.Replace("<NAME>", UName)
                    SmsText = SmsText.Replace("<USERID>", Uid)
                    ' The same number fills <MOBILENO> and receives the SMS, matching the other
                    ' debit-side methods.
                    SendSMS(DebitMobNo, SmsText)
                End If
            End If
        Catch ex As Exception
            ' Same log format as the other methods: the message and stack trace go in first, then
            ' a separator line is inserted above them.
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message + ex.StackTrace + vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
#End Region

End Class
