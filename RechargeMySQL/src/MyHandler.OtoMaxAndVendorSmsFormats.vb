' Translates incoming SMS commands, written in several shorthand styles, into a common
' '+'-separated command form such as bal, chkbal, ret, tfr, reg, last or status, carrying the
' sender's stored PIN. Each function first looks up the sender's mobile number in
' UserDetailDictionary and returns an empty string for unknown senders; otherwise it reads the PIN
' late-bound through pinn. The message is then tested against keywords in a fixed order, the first
' match builds the output, and an empty string comes back when nothing matches. The OtoMax
' variants split on '+' or '.', while the last three parse two-letter prefixes, spaces, or letter
' and comma separators.
Imports System.Web.HttpUtility
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Imports agsXMPP


Imports System.Data.OleDb
Imports RedCorona.Net
Imports MySql
Imports MySql.Data.Types
Imports MySql.Data.MySqlClient


Imports WebSocket4Net


Imports AxActiveLock
Imports System


Partial Class MyHandler
    Inherits SubstitutingFileReader
    ''' <summary>
    ''' Declared without a return type, so it returns Object holding a String. Tests run in the
    ''' order cb, chkbal, rt, reg, tr, cr, status. The cb test is a substring check and comes first,
    ''' so any message containing those letters is handled as a balance request.
    ''' </summary>
    Public Function OtoMaxSmsFormat_Aircom(ByVal Msg As String, ByVal mob As String)
        ' OTO Service
        Dim strFind As String = ""
        Dim peice As String = ""
        Dim pin As String = ""
        Dim NewMsg As String = ""
        Dim spitremarks5 As String()
        ' An unknown sender gets the same empty result as an unrecognised command, before any
        ' parsing.
        If UserDetailDictionary.ContainsKey(mob) = True Then
            Dim ud As Object = UserDetailDictionary(mob)
            pin = ud.pinn

        Else
            NewMsg = ""
            Return NewMsg
        End If
        ' Any '+' in a message containing 'reg' becomes '_'. strFind then equals 'reg' only when a
        ' dot directly follows the keyword, so 'reg.100.9876' becomes 'reg+100+9876+<pin>'.
        If LCase(Msg).Contains("reg") Then
            Msg = Msg.Replace("+", "_")
        End If
        ' strFind is the token before the first '+', or before the first '.' when there is no '+'.
        ' With neither separator it stays empty, and only the substring and prefix tests can
        ' match.
        If Msg.Contains("+") = True Then
            strFind = Msg.Substring(0, Msg.IndexOf("+"))
        ElseIf Msg.Contains(".") Then
            strFind = Msg.Substring(0, Msg.IndexOf("."))
        End If

        If (LCase(Msg)).Contains("cb") Then
            spitremarks5 = Msg.Split("+")
            If spitremarks5.Length > 1 Then
                ' String.Replace swaps every occurrence of the leading token, so 'CB+9876' gives
                ' 'bal+9876' and a bare 'cb' gives 'bal+<pin>'.
                NewMsg = Msg.Replace(spitremarks5(0), "bal")

            Else
                NewMsg = Msg.Replace(Msg, "bal+" & pin)
            End If

        ElseIf LCase(strFind) = "chkbal" Then

            ' Dots become "+" first, so "chkbal.9876" parses like "chkbal+9876".
            Msg = Msg.Replace(".", "+")
            ' A separator is guaranteed here, because strFind could only be 'chkbal' if a '+' or
            ' '.' followed the keyword.
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "chkbal")
            spitremarks5 = NewMsg.Split("+")
            ' Three parts means keyword, number and PIN are all present. With fewer, the stored
            ' PIN is appended, so 'ChkBal.9876' becomes 'chkbal+9876+<pin>'.
            If spitremarks5.Length > 2 Then
                NewMsg = NewMsg
            Else
                NewMsg = NewMsg & "+" & pin
            End If
        ElseIf (LCase(Msg)).StartsWith("rt") Then
            Msg = Msg.Replace(".", "+")
            ' This branch is chosen by prefix alone, so an 'rt' message without '.' or '+' makes
            ' IndexOf return -1 and Substring throw.
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "ret")
            spitremarks5 = NewMsg.Split("+")
            ' Four parts count as complete; otherwise dashes are stripped and the PIN added. For
            ' example, 'rt.98-76.100' gives 'ret+9876+100+<pin>'.
            If spitremarks5.Length > 3 Then
                NewMsg = NewMsg.Replace("-", "")
            Else
                NewMsg = NewMsg.Replace("-", "") & "+" & pin
            End If
        ElseIf LCase(strFind) = "reg" Then
            Msg = Msg.Replace(".", "+")
            NewMsg = Msg & "+" & pin

        ElseIf LCase(strFind) = "tr" Then
            Msg = Msg.Replace(".", "+")
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "tfr").Replace(".", "+")
            spitremarks5 = NewMsg.Split("+")
            ' Uses the same four-part rule as ret: 'tr.9876.100' becomes 'tfr+9876+100+<pin>'.
            If spitremarks5.Length > 3 Then
                NewMsg = NewMsg
            Else
                NewMsg = NewMsg & "+" & pin
            End If
        ElseIf (LCase(Msg)).Contains("cr") Then
            spitremarks5 = Msg.Split("+")
            If spitremarks5.Length > 1 Then
                ' Reached only when no earlier test matched. 'cr+12' gives 'last+12' and a bare
                ' 'cr' gives 'last+<pin>'.
                NewMsg = Msg.Replace(spitremarks5(0), "last")
            Else
                NewMsg = Msg.Replace(Msg, "last+" & pin)
            End If
        ElseIf LCase(strFind) = "status" Then
            spitremarks5 = Msg.Split("+")
            If spitremarks5.Length > 1 Then
                ' The split uses '+' only, so 'status+12' keeps its field, but 'status.12' has one
                ' part and becomes 'status+<pin>'.
                NewMsg = Msg.Replace(spitremarks5(0), "status")
            Else
                NewMsg = Msg.Replace(Msg, "status+" & pin)
            End If

        End If
        Return NewMsg
    End Function
    ''' <summary>
    ''' Uses the same lookup, reg rewrite and strFind parsing as the Aircom variant. Here the 'bal'
    ''' substring test comes first and simply appends the PIN to the message as typed. The ret and
    ''' tfr results carry no PIN.
    ''' </summary>
    Public Function OtoMaxSmsFormat_OmService(ByVal Msg As String, ByVal mob As String)
        ' OTO Service
        Dim strFind As String = ""
        Dim peice As String = ""
        Dim pin As String = ""
        Dim NewMsg As String = ""

        If UserDetailDictionary.ContainsKey(mob) = True Then
            Dim ud As Object = UserDetailDictionary(mob)
            pin = ud.pinn

        Else
            NewMsg = ""
            Return NewMsg
        End If
        If LCase(Msg).Contains("reg") Then
            Msg = Msg.Replace("+", "_")
        End If
        If Msg.Contains("+") = True Then
            strFind = Msg.Substring(0, Msg.IndexOf("+"))
        ElseIf Msg.Contains(".") Then
            strFind = Msg.Substring(0, Msg.IndexOf("."))
        End If
        If LCase(Msg).Contains("bal") Then
            ' 'bal' becomes 'bal+<pin>'. Any other text containing those letters keeps its case
            ' and dots in front of the appended PIN.
            NewMsg = Msg & "+" & pin
        ElseIf LCase(strFind) = "chkbal" Then
            NewMsg = Msg & pin
        ElseIf LCase(strFind) = "reg" Then
            Msg = Msg.Replace(".", "+")
            NewMsg = Msg & "+" & pin
        ElseIf LCase(Msg).StartsWith("rt") Then
            Msg = Msg.Replace(".", "+")
            ' 'rt.9876.100' becomes 'ret+9876+100'. A bare 'rt' has no '+', so Substring receives
            ' -1 and throws.
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "ret")

        ElseIf LCase(strFind) = "tr" Then
            Msg = Msg.Replace(".", "+")
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "tfr")
        ElseIf LCase(Msg).Contains("rep") Then

            ' Any remaining message containing 'rep' is discarded and replaced by 'last+<pin>'.
            NewMsg = Msg.Replace(Msg, "last+" & pin)

        ElseIf LCase(strFind) = "status" Then
            NewMsg = Msg & "+" & pin
        End If
        Return NewMsg
    End Function

    ''' <summary>
    ''' Follows the Aircom variant's steps line for line, so identical input gives identical output
    ''' from both.
    ''' </summary>
    Public Function OtoMaxSmsFormat_Paybill_Asia(ByVal Msg As String, ByVal mob As String)

        ' OTO Service
        Dim strFind As String = ""
        Dim peice As String = ""
        Dim pin As String = ""
        Dim NewMsg As String = ""
        Dim spitremarks5 As String()
        If UserDetailDictionary.ContainsKey(mob) = True Then
            Dim ud As Object = UserDetailDictionary(mob)
            pin = ud.pinn

        Else
            NewMsg = ""
            Return NewMsg
        End If
        If LCase(Msg).Contains("reg") Then
            Msg = Msg.Replace("+", "_")
        End If
        If Msg.Contains("+") = True Then
            strFind = Msg.Substring(0, Msg.IndexOf("+"))
        ElseIf Msg.Contains(".") Then
            strFind = Msg.Substring(0, Msg.IndexOf("."))
        End If


        If (LCase(Msg)).Contains("cb") Then
            spitremarks5 = Msg.Split("+")
            If spitremarks5.Length > 1 Then
                NewMsg = Msg.Replace(spitremarks5(0), "bal")

            Else
                NewMsg = Msg.Replace(Msg, "bal+" & pin)
            End If

        ElseIf LCase(strFind) = "chkbal" Then

            Msg = Msg.Replace(".", "+")
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "chkbal")
            spitremarks5 = NewMsg.Split("+")
            If spitremarks5.Length > 2 Then
                NewMsg = NewMsg
            Else
                NewMsg = NewMsg & "+" & pin
            End If
        ElseIf (LCase(Msg)).StartsWith("rt") Then
            Msg = Msg.Replace(".", "+")
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "ret")
            spitremarks5 = NewMsg.Split("+")
            ' Dashes are removed from every field, and the PIN is added only when three or fewer
            ' '+' parts exist.
            If spitremarks5.Length > 3 Then
                NewMsg = NewMsg.Replace("-", "")
            Else
                NewMsg = NewMsg.Replace("-", "") & "+" & pin
            End If
        ElseIf LCase(strFind) = "reg" Then
            Msg = Msg.Replace(".", "+")
            NewMsg = Msg & "+" & pin

        ElseIf LCase(strFind) = "tr" Then
            Msg = Msg.Replace(".", "+")
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "tfr").Replace(".", "+")
            spitremarks5 = NewMsg.Split("+")
            If spitremarks5.Length > 3 Then
                NewMsg = NewMsg
            Else
                NewMsg = NewMsg & "+" & pin
            End If
        ElseIf (LCase(Msg)).Contains("cr") Then
            spitremarks5 = Msg.Split("+")
            If spitremarks5.Length > 1 Then
                NewMsg = Msg.Replace(spitremarks5(0), "last")
            Else
                NewMsg = Msg.Replace(Msg, "last+" & pin)
            End If
        ElseIf LCase(strFind) = "status" Then
            spitremarks5 = Msg.Split("+")
            If spitremarks5.Length > 1 Then
                NewMsg = Msg.Replace(spitremarks5(0), "status")
            Else
                NewMsg = Msg.Replace(Msg, "status+" & pin)
            End If
        End If
        Return NewMsg
    End Function
    ''' <summary>
    ''' Works like the OmService variant, with three differences. '+' is not rewritten for reg
    ''' messages, so strFind can be 'reg' with either separator. The ret and tfr results get the PIN
    ''' appended. A 'pin' keyword maps to Chgpin.
    ''' </summary>
    Public Function OtoMaxSmsFormat_GoIndia(ByVal Msg As String, ByVal mob As String)
        Dim strFind As String = ""
        Dim peice As String = ""
        Dim pin As String = ""
        Dim NewMsg As String = ""
        Dim spitremarks5 As String()
        If UserDetailDictionary.ContainsKey(mob) = True Then
            Dim ud As Object = UserDetailDictionary(mob)
            pin = ud.pinn
        Else
            NewMsg = ""
            Return NewMsg
        End If
        If Msg.Contains("+") = True Then
            strFind = Msg.Substring(0, Msg.IndexOf("+"))
        ElseIf Msg.Contains(".") Then
            strFind = Msg.Substring(0, Msg.IndexOf("."))
        End If
        If LCase(Msg).Contains("bal") Then
            NewMsg = Msg & "+" & pin
        ElseIf LCase(strFind) = "chkbal" Then
            NewMsg = Msg & pin
        ElseIf LCase(strFind) = "reg" Then
            Msg = Msg.Replace(".", "+")
            NewMsg = Msg & "+" & pin
        ElseIf LCase(Msg).StartsWith("rt") Then
            Msg = Msg.Replace(".", "+")
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "ret")
            ' 'rt.9876.100' becomes 'ret+9876+100+<pin>', however many fields were sent.
            NewMsg = NewMsg & "+" & pin
        ElseIf LCase(strFind) = "tr" Then
            Msg = Msg.Replace(".", "+")
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "tfr")
            NewMsg = NewMsg & "+" & pin
        ElseIf LCase(Msg).Contains("rep") Then

            NewMsg = Msg.Replace(Msg, "last+" & pin)

        ElseIf LCase(strFind) = "status" Or LCase(Msg).Contains("status") Then
            NewMsg = Msg & "+" & pin

        ElseIf LCase(strFind) = "pin" Then
            NewMsg = Msg & "+" & pin
            ' The result is rebuilt from Msg, so 'pin.1234.5678' becomes 'Chgpin+1234+5678' with
            ' no stored PIN added.
            Msg = Msg.Replace(".", "+")
            peice = Msg.Substring(0, Msg.IndexOf("+"))
            NewMsg = Msg.Replace(peice, "Chgpin")

        ElseIf (LCase(Msg)).Contains("cr") Then
            spitremarks5 = Msg.Split("+")
            If spitremarks5.Length > 1 Then
                NewMsg = Msg.Replace(spitremarks5(0), "last")
            Else
                NewMsg = Msg.Replace(Msg, "last+" & pin)
            End If
        End If
        Return NewMsg
    End Function
    ''' <summary>
    ''' Parses a compact syntax: the message is lower-cased and its first two characters pick the
    ''' command. Numbers are then cut out by position and by the letters 'm' or ','. The exact 'cb'
    ''' test and the anywhere-'cr' test run before the prefix tests.
    ''' </summary>
    Public Function ShriBabaSmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim pin As String = ""
        Dim oldNo As String = ""
        Dim ToNo As String = ""
        Dim Amt As String = ""
        Dim CompanyName As String = ""
        Dim OpType As String = ""
        Dim i As Object

        Dim ud As Object = Nothing
        If UserDetailDictionary.ContainsKey(mob) = True Then
            ud = UserDetailDictionary(mob)
            pin = ud.pinn
        Else
            OpType = ""
            Return OpType
        End If
        Msg = LCase(Msg)
        ' Messages shorter than two characters keep their whole text here.
        oldNo = Msg.Substring(0, Math.Min(2, Msg.Length))

        If LCase(Msg) = "cb" Then
            OpType = Msg.Replace(Msg, "bal+" & pin)
        ElseIf (Msg.Contains("cr")) Then
            ' 'cr12345' becomes 'status+12345+<pin>', and exactly 'cr' becomes 'last3+<pin>'.
            ' Every 'cr' in the text is replaced, not only the leading one.
            If (Msg.Length > 2) Then
                OpType = Msg.Replace("cr", "status+")
                OpType = OpType & "+" & pin
            Else
                OpType = Msg.Replace("cr", "last3")
                OpType = OpType & "+" & pin
            End If
        ElseIf LCase(oldNo) = "sb" Then
            ' 'sb9876' becomes 'chkbal+9876+<pin>'.
            Msg = Msg.Replace(LCase(oldNo), "chkbal+")
            OpType = Msg & "+" & pin
        ElseIf LCase(oldNo) = "st" Then
            i = Msg.LastIndexOf("m")
            ' The number runs from index 2 to the first 'm', and the amount follows the last 'm'.
            ' So 'st9876m100' gives 'tfr+9876+100+<pin>'. Without an 'm' the length is -3 and
            ' Substring throws.
            ToNo = Msg.Substring(2, Msg.IndexOf("m") - 2)
            Amt = Msg.Substring(i + 1)
            OpType = "tfr+" & ToNo & "+" & Amt & "+" & pin
        ElseIf LCase(oldNo) = "sf" Then
            i = Msg.LastIndexOf("m")
            ToNo = Msg.Substring(2, Msg.IndexOf("m") - 2)
            Amt = Msg.Substring(i + 1)
            OpType = "ret+" & ToNo & "+" & Amt & "+" & pin
        ElseIf LCase(oldNo) = "sc" Then
            i = Msg.LastIndexOf(",")
            CompanyName = Msg.Substring(0, 2)
            ' Index 2, the character right after 'sc', is skipped. The number runs to the first
            ' comma and the amount follows the last one, so 'sc 9876,100' gives 'reg+100+9876+
            ' +<pin>': amount first, with a single space as the third field.
            ToNo = Msg.Substring(3, Msg.IndexOf(",") - 3)
            Amt = Msg.Substring(i + 1)
            ' Plus signs and spaces inside the number become '_', so they cannot add fields to the
            ' '+'-separated output.
            If ToNo.Contains("+") Or ToNo.Contains(" ") Then
                ToNo = ToNo.Replace("+", "_").Replace(" ", "_")
            End If
            OpType = "reg+" & Amt & "+" & ToNo & "+ +" & pin
        End If


        Return OpType
    End Function

    ''' <summary>
    ''' Parses space-separated words. oldNo is the first word and stays empty when there is no
    ''' space, so single-word commands reach only the exact and substring tests. Those tests run
    ''' first, so any text containing 'lt', 'rbl' or 'cr' is taken by them.
    ''' </summary>
    Public Function SawariyaSmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim pin As String = ""
        Dim oldNo As String = ""
        Dim ToNo As String = ""
        Dim Amt As String = ""
        Dim CompanyName As String = ""
        Dim OpType As String = ""
        Dim i As Object
        Dim Array() As String
        Dim Array2() As String
        Dim Array3() As String
        Dim Array4() As String

        Dim ud As Object = Nothing
        If UserDetailDictionary.ContainsKey(mob) = True Then
            ud = UserDetailDictionary(mob)
            pin = ud.pinn
        Else
            OpType = ""
            Return OpType
        End If
        Msg = LCase(Msg)
        If Msg.Contains(" ") Then
            oldNo = Msg.Substring(0, Msg.IndexOf(" "))
        End If

        If LCase(Msg) = "bl" Then
            OpType = Msg.Replace(Msg, "bal+" & pin)
        ElseIf LCase(Msg) = "srp" Then
            OpType = Msg.Replace(Msg, "last5" & "+" & pin)
        ElseIf LCase(Msg).Contains("lt") Then
            ' Every 'lt' is replaced, so 'lt' gives 'last+<pin>' and 'lt10' gives 'last10+<pin>'.
            OpType = Msg.Replace("lt", "last")
            OpType = OpType & "+" & pin
        ElseIf LCase(Msg).Contains("rbl") Then

            ' 'rbl 9876' gives 'chkbal+9876+<pin>'. With no space, Array has one element and
            ' reading element 1 throws IndexOutOfRangeException.
            Array = Msg.Split(" ")

            OpType = "chkbal+" & Array(1) & "+" & pin
        ElseIf LCase(Msg).Contains("cr") Then
            If (Msg.Length > 2) Then
                OpType = Msg.Replace("cr", "status+")
                OpType = OpType & "+" & pin
            Else
                OpType = Msg.Replace("cr", "last3")
                OpType = OpType & "+" & pin
            End If
        ElseIf LCase(oldNo) = "sb" Then
            ' Everything after the first word is trimmed and kept, so 'sb 9876' gives
            ' 'chkbal+9876+<pin>'.
            Msg = "chkbal+" & Msg.Substring(oldNo.Length).Trim()
            OpType = Msg & "+" & pin
        ElseIf LCase(oldNo) = "spt" Then
            ' The second and third words swap places: 'spt 100 9876' gives 'tfr+9876+100+<pin>'.
            ' Repeated spaces produce empty words, which shift these indexes.
            Array2 = Msg.Split(" ")
            OpType = "tfr+" & Array2(2) & "+" & Array2(1) & "+" & pin
        ElseIf LCase(oldNo) = "ret" Then
            Array3 = Msg.Split(" ")
            OpType = "ret+" & Array3(2) & "+" & Array3(1) & "+" & pin
        ElseIf LCase(oldNo) = "sr" Then

            ' Unlike spt and ret, the words keep their order: 'sr 9876 100' becomes
            ' 'reg+9876+100+<pin>'.
            Array4 = Msg.Split(" ")
            OpType = "reg+" & Array4(1) & "+" & Array4(2) & "+" & pin



        End If


        Return OpType
    End Function
    ''' <summary>
    ''' Uses the same compact style as ShriBabaSmsFormat, with three differences. 'a' replaces 'm'
    ''' between number and amount. 'cr' is tested only as a prefix. The reg fields are ordered
    ''' number then amount, without the space field.
    ''' </summary>
    Public Function KRacSmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim pin As String = ""
        Dim oldNo As String = ""
        Dim ToNo As String = ""
        Dim Amt As String = ""
        Dim CompanyName As String = ""
        Dim OpType As String = ""
        Dim ud As Object = Nothing
        Dim i As Object
        If UserDetailDictionary.ContainsKey(mob) = True Then
            ud = UserDetailDictionary(mob)
            pin = ud.pinn
        Else
            OpType = ""
            Return OpType
        End If
        Msg = LCase(Msg)

        If LCase(Msg) = "cb" Then
            OpType = Msg.Replace(Msg, "bal+" & pin)
        ElseIf Msg.Length < 2 Then
            OpType = ""
        ElseIf LCase(Msg.Substring(0, 2)) = "cr" Then
            If (Msg.Length > 2) Then
                OpType = Msg.Replace("cr", "status+")
                OpType = OpType & "+" & pin
            Else
                OpType = Msg.Replace("cr", "last3")
                OpType = OpType & "+" & pin
            End If
        ElseIf LCase(Msg.Substring(0, 2)) = "sc" Then
            i = Msg.LastIndexOf(",")
            CompanyName = Msg.Substring(0, 2)
            ToNo = Msg.Substring(3, Msg.IndexOf(",") - 3)
            Amt = Msg.Substring(i + 1)
            If ToNo.Contains("+") Or ToNo.Contains(" ") Then
                ToNo = ToNo.Replace("+", "_").Replace(" ", "_")
            End If
            ' 'sc 9876,100' gives 'reg+9876+100+<pin>'.
            OpType = "reg+" & ToNo & "+" & Amt & "+" & pin
        ElseIf LCase(Msg.Substring(0, 2)) = "st" Then
            i = Msg.LastIndexOf("a")
            ' The first 'a' ends the number and the last 'a' starts the amount: 'st9876a100' gives
            ' 'tfr+9876+100+<pin>'.
            ToNo = Msg.Substring(2, Msg.IndexOf("a") - 2)
            Amt = Msg.Substring(i + 1)
            OpType = "tfr+" & ToNo & "+" & Amt & "+" & pin
        ElseIf LCase(Msg.Substring(0, 2)) = "sf" Then
            i = Msg.LastIndexOf("a")
            ToNo = Msg.Substring(2, Msg.IndexOf("a") - 2)
            Amt = Msg.Substring(i + 1)
            OpType = "ret+" & ToNo & "+" & Amt & "+" & pin
        ElseIf LCase(Msg.Substring(0, 2)) = "sb" Then
            ' Every 'sb' in the message is replaced, so 'sb9876' gives 'chkbal+9876+<pin>'.
            Msg = Msg.Replace(LCase(Msg.Substring(0, 2)), "chkbal+")
            OpType = Msg & "+" & pin

        End If
        Return OpType
    End Function


End Class
