' Validates and reshapes incoming recharge requests for a handler class built on
' RedCorona.Net.SubstitutingFileReader. CheckSource and the three SmsFormat methods look up the
' sender in UserDetailDictionary, which is keyed by mobile number. Each entry is read through
' late-bound access on Object, so properties such as Smss or pinn are resolved only at run time.
' The CheckBalanceCap pair decide whether a deduction keeps a balance at or above a floor. The
' CustomiseFormat methods expand a short operator code into a longer token, and the SmsFormat
' methods rewrite a command keyword and may append the sender's PIN.
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Imports System.Web
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Data.OleDb


Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader


    ''' <summary>
    ''' Returns 0 when the mobile has no entry, 1 when the entry's flag for the requested channel is
    ''' true, and 2 when that flag is false, so callers can tell an unknown user from a disabled
    ''' channel.
    ''' </summary>
    Public Function CheckSource(ByVal Mobile As String, ByVal source As String) As Object

        ' Holds the text "True" or "False" produced by Convert.ToBoolean(...).ToString; the If
        ' further down converts it back to Boolean.
        Dim ReturnSource As String = ""
        Dim CheckDetailSource As Integer = 0
        If UserDetailDictionary.ContainsKey(Mobile) Then ' this condition is added on 2_10_2012 as a result of exception raised in house

            Dim obj As Object = UserDetailDictionary.Item(Mobile)
            ' The source is lowercased before each comparison, so "SMS" and "sms" select the same
            ' flag.
            If LCase(source) = "sms" Then

                ReturnSource = Convert.ToBoolean(obj.Smss).ToString
            ElseIf LCase(source) = "gprsapp" Then

                ReturnSource = Convert.ToBoolean(obj.GprsAppp).ToString
            ElseIf LCase(source) = "gprsweb" Then

                ReturnSource = Convert.ToBoolean(obj.GprsWebb).ToString
            ElseIf LCase(source) = "json" Then

                ReturnSource = Convert.ToBoolean(obj.Jsonn).ToString
            ElseIf LCase(source) = "api" Then

                ReturnSource = Convert.ToBoolean(obj.Apii).ToString
            ElseIf LCase(source) = "gtalk" Or LCase(source) = "yahoo" Or LCase(source) = "fb" Or LCase(source) = "rg" Then

                ReturnSource = Convert.ToBoolean(obj.Gtalkk).ToString
            End If

            ' Implicit string-to-Boolean conversion of "True"/"False"; for example a Jsonn value
            ' of 0 gives "False" and yields 2.
            If ReturnSource Then


                CheckDetailSource = 1
            Else
                CheckDetailSource = 2
            End If

        Else
            CheckDetailSource = 0
        End If


        Return CheckDetailSource
    End Function
    ''' <summary>
    ''' Returns 1 if Bal minus Amt is still at or above BalanceCap, otherwise 0. For example, Bal
    ''' 500, Amt 450 and cap 100 leave 50, which is below 100, so the result is 0. With Bal 500, Amt
    ''' 400 and cap 100, the remainder equals the cap and the result is 1.
    ''' </summary>
    Public Function CheckBalanceCap(ByVal Bal As Decimal, ByVal Amt As Decimal, ByVal BalanceCap As Decimal) As Object
        Dim ResultBal As Integer
        Dim BalAftrDeduc As Decimal = Bal - Amt
        If BalAftrDeduc >= BalanceCap Then
            ResultBal = 1
        Else
            ResultBal = 0
        End If
        Return ResultBal
    End Function

    ''' <summary>
    ''' Same rule as CheckBalanceCap on Int64 values. ResultBal is untyped, so the 1 or 0 comes back
    ''' boxed. Under VB's default overflow checking, a subtraction that leaves the Int64 range
    ''' raises OverflowException.
    ''' </summary>
    Public Function CheckBalanceCapOrg(ByVal Bal As Int64, ByVal Amt As Int64, ByVal BalanceCap As Int64) As Object
        Dim ResultBal
        Dim BalAftrDeduc = Bal - Amt
        If (BalAftrDeduc >= BalanceCap) Then
            ResultBal = 1
        Else
            ResultBal = 0
        End If
        Return ResultBal
    End Function



    Public Function CustomiseFormatQuavolia(ByVal SmsFormat As String) As Object
        Dim UpdateFormat As String = ""
        Dim FirstchkValue As String = ""

        ' Splits on '+' or space, but only the first token is used. It is the operator code, such
        ' as "mt" in "mt+123+50".
        Dim checkingformat() As String = SmsFormat.Split(New [Char]() {"+"c, " "c})
        checkingformat(0) = checkingformat(0).ToLower
        ' The remainder is cut from the original string, so it keeps its original case and its
        ' leading delimiter: "mt+123+50" leaves "+123+50".
        Dim RestFormat As String = SmsFormat.Substring(checkingformat(0).Length)
        ' Reassigning SmsFormat to the lowercased code alone means each Replace below acts only on
        ' the code, never on digits or text in the remainder.
        SmsFormat = checkingformat(0)
        ' Codes must match exactly, and the first matching branch wins. A code such as "a"
        ' therefore does not catch "ac", because the whole token is compared.
        If checkingformat(0) = "a" Then
            FirstchkValue = SmsFormat.Replace("a", "rr+AIRTEL")
        ElseIf checkingformat(0) = "ac" Then
            FirstchkValue = SmsFormat.Replace("ac", "rr+AIRCEL")
        ElseIf checkingformat(0) = "br" Then
            FirstchkValue = SmsFormat.Replace("br", "stv+BSNL")
        ElseIf checkingformat(0) = "bt" Then
            FirstchkValue = SmsFormat.Replace("bt", "rr+BSNL")
        ElseIf checkingformat(0) = "dr" Then
            FirstchkValue = SmsFormat.Replace("dr", "rr+DOCOMO")
        ElseIf checkingformat(0) = "ds" Then
            FirstchkValue = SmsFormat.Replace("ds", "stv+DOCOMO")
        ElseIf checkingformat(0) = "i" Then
            FirstchkValue = SmsFormat.Replace("i", "rr+IDEA")
        ElseIf checkingformat(0) = "mt" Then
            FirstchkValue = SmsFormat.Replace("mt", "rr+MTS")
        ElseIf checkingformat(0) = "rc" Then
            FirstchkValue = SmsFormat.Replace("rc", "rr+RELIANCE")
        ElseIf checkingformat(0) = "rg" Then
            FirstchkValue = SmsFormat.Replace("rg", "rr+RELIANCE")
        ElseIf checkingformat(0) = "rj" Then
            FirstchkValue = SmsFormat.Replace("rj", "rr+RELIANCEJIO")
        ElseIf checkingformat(0) = "tj" Then
            FirstchkValue = SmsFormat.Replace("tj", "stv+RELIANCEJIO")
        ElseIf checkingformat(0) = "pj" Then
            FirstchkValue = SmsFormat.Replace("pj", "pp+RELIANCEJIO")
        ElseIf checkingformat(0) = "ur" Then
            FirstchkValue = SmsFormat.Replace("ur", "rr+UNINOR")
        ElseIf checkingformat(0) = "us" Then
            FirstchkValue = SmsFormat.Replace("us", "stv+UNINOR")
        ElseIf checkingformat(0) = "v" Then
            FirstchkValue = SmsFormat.Replace("v", "rr+VODAFONE")
        ElseIf checkingformat(0) = "da" Then
            FirstchkValue = SmsFormat.Replace("da", "DTH+AIRTELDTH")
        ElseIf checkingformat(0) = "dd" Then
            FirstchkValue = SmsFormat.Replace("dd", "DTH+DISHTV")
        ElseIf checkingformat(0) = "db" Then
            FirstchkValue = SmsFormat.Replace("db", "DTH+RELIANCEBIGTV")
        ElseIf checkingformat(0) = "st" Then
            FirstchkValue = SmsFormat.Replace("st", "DTH+SUNDIRECT")
        ElseIf checkingformat(0) = "dt" Then
            FirstchkValue = SmsFormat.Replace("dt", "DTH+TATASKY")
        ElseIf checkingformat(0) = "dv" Then
            FirstchkValue = SmsFormat.Replace("dv", "DTH+VIDEOCOND2H")
        Else
            ' An unknown code, including an empty message whose first token is "", produces
            ' "Invalid" with no remainder attached.
            FirstchkValue = "Invalid"
        End If
        ' Rebuilds the request as expanded code plus the untouched remainder; "mt+123+50" becomes
        ' the mapped "rr+..." token followed by "+123+50".
        If FirstchkValue <> "Invalid" Then FirstchkValue &= RestFormat
        Return FirstchkValue

    End Function

    Public Function CustomiseFormatQuavoliaStar(ByVal SmsFormat As String) As Object
        Dim UpdateFormat As String = ""
        Dim FirstchkValue As String = ""

        ' Same scheme as CustomiseFormatQuavolia, but codes are numeric and end at '.' or space,
        ' and they map to a bare operator name with no service prefix.
        Dim checkingformat() As String = SmsFormat.Split(New [Char]() {"."c, " "c})
        checkingformat(0) = checkingformat(0).ToLower
        Dim RestFormat As String = SmsFormat.Substring(checkingformat(0).Length)
        SmsFormat = checkingformat(0)
        ' Codes are compared as text, so "01" does not match "1". Several different codes map to
        ' the same operator name, and the first matching branch wins.
        If checkingformat(0) = "1" Then
            FirstchkValue = SmsFormat.Replace("1", "AIRTEL")
        ElseIf checkingformat(0) = "11" Then
            FirstchkValue = SmsFormat.Replace("11", "AIRCEL")
        ElseIf checkingformat(0) = "4" Then
            FirstchkValue = SmsFormat.Replace("4", "BSNL")
        ElseIf checkingformat(0) = "3" Then
            FirstchkValue = SmsFormat.Replace("3", "BSNL")
        ElseIf checkingformat(0) = "9" Then
            FirstchkValue = SmsFormat.Replace("9", "DOCOMO")
        ElseIf checkingformat(0) = "10" Then
            FirstchkValue = SmsFormat.Replace("10", "DOCOMO")
        ElseIf checkingformat(0) = "6" Then
            FirstchkValue = SmsFormat.Replace("6", "IDEA")
        ElseIf checkingformat(0) = "14" Then
            FirstchkValue = SmsFormat.Replace("14", "MTS")
        ElseIf checkingformat(0) = "15" Then
            FirstchkValue = SmsFormat.Replace("15", "MTNL")
        ElseIf checkingformat(0) = "2" Then
            FirstchkValue = SmsFormat.Replace("2", "RELIANCE")
        ElseIf checkingformat(0) = "16" Then
            FirstchkValue = SmsFormat.Replace("16", "LOOP")
        ElseIf checkingformat(0) = "7" Then
            FirstchkValue = SmsFormat.Replace("7", "UNINOR")
        ElseIf checkingformat(0) = "8" Then
            FirstchkValue = SmsFormat.Replace("8", "UNINOR")
        ElseIf checkingformat(0) = "5" Then
            FirstchkValue = SmsFormat.Replace("5", "VODAFONE")
        ElseIf checkingformat(0) = "11" Then
            FirstchkValue = SmsFormat.Replace("11", "VIDEOCON")
        ElseIf checkingformat(0) = "12" Then
            FirstchkValue = SmsFormat.Replace("12", "VIDEOCON")
        ElseIf checkingformat(0) = "24" Then
            FirstchkValue = SmsFormat.Replace("24", "AIRTELDTH")
        ElseIf checkingformat(0) = "21" Then
            FirstchkValue = SmsFormat.Replace("21", "DISHTV")
        ElseIf checkingformat(0) = "25" Then
            FirstchkValue = SmsFormat.Replace("25", "RELIANCEBIGTV")
        ElseIf checkingformat(0) = "26" Then
            FirstchkValue = SmsFormat.Replace("26", "SUNDIRECT")
        ElseIf checkingformat(0) = "22" Then
            FirstchkValue = SmsFormat.Replace("22", "TATASKY")
        ElseIf checkingformat(0) = "23" Then
            FirstchkValue = SmsFormat.Replace("23", "VIDEOCOND2H")
        ElseIf checkingformat(0) = "31" Then
            FirstchkValue = SmsFormat.Replace("31", "AIRTEL")
        ElseIf checkingformat(0) = "32" Then
            FirstchkValue = SmsFormat.Replace("32", "RELIANCE")
        ElseIf checkingformat(0) = "33" Then
            FirstchkValue = SmsFormat.Replace("33", "VODAFONE")
        ElseIf checkingformat(0) = "34" Then
            FirstchkValue = SmsFormat.Replace("34", "DOCOMO")
        ElseIf checkingformat(0) = "35" Then
            FirstchkValue = SmsFormat.Replace("35", "BSNL")
        ElseIf checkingformat(0) = "36" Then
            FirstchkValue = SmsFormat.Replace("36", "BSNL")
        ElseIf checkingformat(0) = "37" Then
            FirstchkValue = SmsFormat.Replace("37", "AIRTELMONEY")
        Else
            FirstchkValue = "Invalid"
        End If
        ' The remainder keeps its leading '.' or space, so "5.123.10" becomes the mapped name
        ' followed by ".123.10".
        If FirstchkValue <> "Invalid" Then FirstchkValue &= RestFormat
        Return FirstchkValue

    End Function

    ''''''''''''''''''''''''''''''''''' OtoMax API SMS ''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Function OtoMaxSmsFormat(ByVal Msg As String, ByVal mob As String) As Object
        ' Holds the first '+'-separated token of the message, used for the exact-keyword branches.
        Dim Msgvaue As String = ""
        Dim longampelmsg As String = ""
        Dim pinn As String = ""
        Dim Arrformat As String = ""

        Dim strSplitArray() As String = Nothing

        ' An unregistered sender gets an empty result before any parsing, so no PIN lookup is
        ' attempted for them.
        If UserDetailDictionary.ContainsKey(mob) Then ' this condition is added on 29_1_2012 as a result of exception raised in house
            Dim obj As Object = UserDetailDictionary.Item(mob)
            pinn = obj.pinn
        Else
            Arrformat = ""
            Return Arrformat
        End If


        ' Msgvaue stays empty when the message has no '+', so a bare keyword such as "add" can
        ' match none of the exact-keyword branches.
        If Msg.Contains("+") Then
            Msgvaue = Msg.Substring(0, Msg.IndexOf("+"))
        End If
        ' This is a case-insensitive substring test checked first, so any message containing "cb"
        ' anywhere, even inside a later field, takes this branch.
        If LCase(Msg).Contains("cb") Then


            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                ' Replace swaps every occurrence of the first token's text, not just the leading
                ' one, so the same text repeated in a later field is rewritten too.
                Arrformat = Msg.Replace(strSplitArray(0), "bal")
            Else
                ' A message with no '+' becomes just "bal+" followed by the stored PIN.
                Arrformat = Msg.Replace(Msg, "bal" + "+" + pinn)

            End If

        ElseIf LCase(Msgvaue) = "chkbal" Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "chkbal")

            strSplitArray = Arrformat.Split(New Char() {"+"c})
            ' The PIN is appended only when there are at most two fields. "chkbal+X" has two, so
            ' it becomes "chkbal+X+" and the PIN; a message that already has three fields is left
            ' as is.
            If strSplitArray.Length > 2 Then
                Arrformat = Arrformat
            Else
                Arrformat = Arrformat + "+" + pinn
            End If
        ElseIf LCase(Msg).Contains("-") And LCase(Msg).StartsWith("add") And Msg.Contains("+") Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "ret")

            strSplitArray = Arrformat.Split(New Char() {"+"c})
            If strSplitArray.Length > 3 Then
                Arrformat = Arrformat.Replace("-", "")
            Else
                ' For example "add-r+12+50" becomes "ret+12+50", which has three fields, so the
                ' PIN is appended. Every '-' left in the message is also removed.
                Arrformat = Arrformat.Replace("-", "") + "+" + pinn

            End If
        ElseIf LCase(Msgvaue) = "radd" Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "reg")

            strSplitArray = Arrformat.Split(New Char() {"+"c})
            ' reg and tfr requests expect four fields; with three or fewer the PIN is added as the
            ' last one.
            If strSplitArray.Length > 3 Then
                Arrformat = Arrformat
            Else
                Arrformat = Arrformat + "+" + pinn

            End If

        ElseIf LCase(Msgvaue) = "add" Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "tfr")

            strSplitArray = Arrformat.Split(New Char() {"+"c})
            If strSplitArray.Length > 3 Then
                Arrformat = Arrformat
            Else
                Arrformat = Arrformat + "+" + pinn

            End If
        ElseIf LCase(Msg).Contains("cr") Then

            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                Arrformat = Msg.Replace(strSplitArray(0), "last")
            Else
                Arrformat = Msg.Replace(Msg, "last" + "+" + pinn)

            End If
        ElseIf LCase(Msgvaue) = "status" Then
            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                Arrformat = Msg.Replace(strSplitArray(0), "status")
            Else
                Arrformat = Msg.Replace(Msg, "status" + "+" + pinn)

            End If
        End If
        ' Returns "" when the sender is known but no branch matched the message.
        Return Arrformat

    End Function
    ''' <summary>
    ''' Same lookup and balance/last-transaction handling as OtoMaxSmsFormat. Here tfr, reg and ret
    ''' keep their own keyword, and the PIN is always appended without counting fields.
    ''' </summary>
    Public Function ZapRechargeSmsFormat(ByVal Msg As String, ByVal mob As String) As Object
        Dim Msgvaue As String = ""
        Dim longampelmsg As String = ""
        Dim pinn As String = ""
        Dim Arrformat As String = ""
        Dim strSplitArray() As String = Nothing

        If UserDetailDictionary.ContainsKey(mob) Then ' this condition is added on 29_1_2012 as a result of exception raised in house
            Dim obj As Object = UserDetailDictionary.Item(mob)
            pinn = obj.pinn
        Else
            Arrformat = ""
            Return Arrformat
        End If
        If Msg.Contains("+") Then
            Msgvaue = Msg.Substring(0, Msg.IndexOf("+"))
        End If
        ' Tested first and case-insensitive, so any message containing "cb" is treated as a
        ' balance request.
        If LCase(Msg).Contains("cb") Then

            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                Arrformat = Msg.Replace(strSplitArray(0), "bal")
            Else
                Arrformat = Msg.Replace(Msg, "bal" + "+" + pinn)


            End If
        ElseIf LCase(Msg).StartsWith("tfr") And Msg.Contains("+") Then
            ' tfr is matched by prefix, so any message starting with "tfr" and holding a '+' lands here. reg and ret
            ' need an exact first token before the '+'.
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "tfr")
            strSplitArray = Arrformat.Split(New Char() {"+"c})
            ' Unlike the OtoMax variants, the PIN is added even if the message already carries
            ' one, so "tfr+1+2+9" gains a fifth field.
            Arrformat = Arrformat + "+" + pinn
        ElseIf LCase(Msgvaue) = "reg" Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "reg")
            strSplitArray = Arrformat.Split(New Char() {"+"c})
            Arrformat = Arrformat + "+" + pinn
        ElseIf LCase(Msgvaue) = "ret" Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "ret")
            strSplitArray = Arrformat.Split(New Char() {"+"c})
            Arrformat = Arrformat + "+" + pinn
        ElseIf LCase(Msg).Contains("cr") Then
            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                Arrformat = Msg.Replace(strSplitArray(0), "last")
            Else
                Arrformat = Msg.Replace(Msg, "last" + "+" + pinn)

            End If
        ElseIf LCase(CStr(Msg.Contains("status"))) Then
            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                Arrformat = Msg.Replace(strSplitArray(0), "status")
            Else
                Arrformat = Msg.Replace(Msg, "status" + "+" + pinn)

            End If
        End If
        ' Empty when the sender is known but nothing matched.
        Return Arrformat
    End Function

    ''''''''''''''''''''''''''''''''''''' OtoMax Happy New Year Request ''''''''''''''''''''''''''''''''''''''

    Public Function OtoMax_Happy_SmsFormat(ByVal Msg As String, ByVal mob As String) As Object
        ' Applies the same keyword rewriting, branch order and field-count thresholds as
        ' OtoMaxSmsFormat, branch for branch.
        Dim Msgvaue As String = ""
        Dim longampelmsg As String = ""
        Dim pinn As String = ""
        Dim Arrformat As String = ""
        Dim strSplitArray() As String = Nothing

        If UserDetailDictionary.ContainsKey(mob) Then ' this condition is added on 29_1_2012 as a result of exception raised in house
            Dim obj As Object = UserDetailDictionary.Item(mob)
            pinn = obj.pinn
        Else
            Arrformat = ""
            Return Arrformat
        End If


        If Msg.Contains("+") Then
            Msgvaue = Msg.Substring(0, Msg.IndexOf("+"))
        End If
        If LCase(Msg).Contains("cb") Then


            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                Arrformat = Msg.Replace(strSplitArray(0), "bal")
            Else
                Arrformat = Msg.Replace(Msg, "bal" + "+" + pinn)

            End If

        ElseIf LCase(Msgvaue) = "chkbal" Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "chkbal")

            strSplitArray = Arrformat.Split(New Char() {"+"c})
            If strSplitArray.Length > 2 Then
                Arrformat = Arrformat
            Else
                Arrformat = Arrformat + "+" + pinn
            End If
        ElseIf LCase(Msg).Contains("-") And LCase(Msg).StartsWith("add") And Msg.Contains("+") Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "ret")

            strSplitArray = Arrformat.Split(New Char() {"+"c})
            If strSplitArray.Length > 3 Then
                Arrformat = Arrformat.Replace("-", "")
            Else
                Arrformat = Arrformat.Replace("-", "") + "+" + pinn

            End If
        ElseIf LCase(Msgvaue) = "radd" Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "reg")

            strSplitArray = Arrformat.Split(New Char() {"+"c})
            If strSplitArray.Length > 3 Then
                Arrformat = Arrformat
            Else
                Arrformat = Arrformat + "+" + pinn

            End If

        ElseIf LCase(Msgvaue) = "add" Then
            longampelmsg = Msg.Substring(0, Msg.IndexOf("+"))
            Arrformat = Msg.Replace(longampelmsg, "tfr")

            strSplitArray = Arrformat.Split(New Char() {"+"c})
            If strSplitArray.Length > 3 Then
                Arrformat = Arrformat
            Else
                Arrformat = Arrformat + "+" + pinn

            End If
        ElseIf LCase(Msg).Contains("cr") Then

            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                Arrformat = Msg.Replace(strSplitArray(0), "last")
            Else
                Arrformat = Msg.Replace(Msg, "last" + "+" + pinn)

            End If
        ElseIf LCase(Msgvaue) = "status" Then
            strSplitArray = Msg.Split(New Char() {"+"c})
            If strSplitArray.Length > 1 Then
                Arrformat = Msg.Replace(strSplitArray(0), "status")
            Else
                Arrformat = Msg.Replace(Msg, "status" + "+" + pinn)

            End If
        End If
        ' Returns "" for an unmatched command, the same as for an unknown sender.
        Return Arrformat

    End Function
End Class
