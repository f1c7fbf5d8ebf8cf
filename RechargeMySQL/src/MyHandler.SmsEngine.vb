' Converts incoming SMS text from several vendor-specific layouts into one standard command
' string, whose first field is a keyword such as bal, tfr, ret, reg, last or status and whose
' fields are joined by '+'. Each format function first looks up the sender's mobile number in the
' shared UserDetailDictionary to fetch the stored PIN from its pinn field, and returns an empty
' string when the sender is not found. It then reads the leading keyword or numeric code and swaps
' it for the standard keyword. For most commands it also appends the stored PIN as the last field,
' unless the message already carries enough fields. A message that matches no branch yields an
' empty string.
Imports System.Data.OleDb
Imports Http_Listener
Imports System.Security.Cryptography
Imports System.Web
Imports agsXMPP.protocol.client
Imports WebSocket4Net
Imports System.Net.Mail
Imports System.Text.UTF8Encoding
Imports System.Security
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms.MessageBox

Imports GateWayLogic
Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader


#Region "SMSEngine"


#Region "SMSEngine"

#Region "Dynamic"
    ''' <summary>
    ''' Maps the OtoMax/Alvetia layout to a standard command. Unknown senders get "", and a message
    ''' that matches no branch also gets "". The stored PIN is added only in some branches.
    ''' </summary>
    Function OtoMax_Alvetia_SmsFormat(ByVal Msg As String, ByVal mob As String)
        ' The functions here are declared without a return type, so each returns an Object that
        ' holds a String.
        Dim MsgArr() As String
        Dim flagCommand As String
        Dim CommandString As String = ""
        Dim action As String = ""

        If UserDetailDictionary.ContainsKey(mob) Then
            Dim dr = UserDetailDictionary(mob)
            flagCommand = dr.pinn
        Else
            Return ""
        End If
        ' action is the text before the first '+'. When the message has no '+', action stays
        ' empty, so only the Contains tests below can match a bare keyword.
        If Msg.Contains("+") Then
            action = Msg.Substring(0, Msg.IndexOf("+"))
        End If
        ' A message containing 'mbal' anywhere, in any case, is a balance request, and this test
        ' runs before the cr checks. 'mbal+1111' becomes 'bal+1111', keeping the sender's own
        ' field, while a bare 'mbal' becomes 'bal+PIN'.
        If LCase(Msg).Contains("mbal") Then
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 1 Then
                CommandString = Msg.Replace(MsgArr(0), "bal")
            Else
                CommandString = Msg.Replace(Msg, "bal" & "+" & flagCommand)
            End If
        ElseIf LCase(action) = "cr" Then

            ' The exact action 'cr' is tested before the broader Contains test below. So
            ' 'cr+5551234' becomes 'status+5551234' with no stored PIN added, while a bare 'cr'
            ' has an empty action and falls through to the last-transactions branch.
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 1 Then
                CommandString = Msg.Replace(MsgArr(0), "status")
            Else
                CommandString = Msg.Replace(Msg, "status" & "+" & flagCommand)
            End If

        ElseIf LCase(Msg).Contains("cr") Then
            ' Reached by any other message containing 'cr' in any case, such as a bare 'cr', which
            ' becomes 'last+PIN'.
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 1 Then
                CommandString = Msg.Replace(MsgArr(0), "last")
            Else
                CommandString = Msg.Replace(Msg, "last" & "+" & flagCommand)
            End If
        ElseIf LCase(action) = "tr" Then
            Dim command As String
            ' IndexOf cannot return -1 here, because a non-empty action means the message contains
            ' '+'.
            command = Msg.Substring(0, Msg.IndexOf("+"))
            CommandString = Msg.Replace(command, "tfr")
            MsgArr = CommandString.Split("+")
            ' The field count decides whether a PIN is already present. 'tr+98765+100' splits into
            ' three fields and becomes 'tfr+98765+100+PIN', while a four-field message changes
            ' only its keyword. The rt and nr branches follow the same rule.
            If MsgArr.Length > 3 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If

        ElseIf LCase(action) = "rt" Then
            Dim command As String
            command = Msg.Substring(0, Msg.IndexOf("+"))
            CommandString = Msg.Replace(command, "ret")
            MsgArr = CommandString.Split("+")
            If MsgArr.Length > 3 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        ElseIf LCase(action) = "nr" Then
            Dim command As String
            command = Msg.Substring(0, Msg.IndexOf("+"))
            CommandString = Msg.Replace(command, "reg")
            MsgArr = CommandString.Split("+")
            If MsgArr.Length > 3 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        End If
        Return CommandString
    End Function
#End Region
#Region "Dynamic"
    ''' <summary>
    ''' Maps the DrareRel numeric codes: 33 balance, 32 last, 34 transfer, 35 reversal, 36
    ''' registration, 37 status. Codes 33 and 32 are also accepted without any fields.
    ''' </summary>
    Function DrareRelSmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim action As String = ""
        Dim flagCommand As String = ""
        Dim Command As String = ""
        Dim MsgArr() As String = Nothing
        If UserDetailDictionary.ContainsKey(mob) Then
            Dim dr = UserDetailDictionary(mob)
            flagCommand = dr.pinn
        Else
            Command = ""
            Return Command
        End If
        If Msg.Contains("+") Then
            action = Msg.Substring(0, Msg.IndexOf("+"))
        End If
        ' Only the keyword survives, so '33+1111' yields 'bal+PIN' and every field after the code
        ' is dropped. Code 32 works the same way with 'last'.
        If LCase(Msg) = "33" Or action = "33" Then
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 1 Then
                Command = MsgArr(0).Replace(MsgArr(0), "bal")
                Command = Command + "+" & flagCommand
            Else
                Command = Msg.Replace(Msg, "bal" & "+" & flagCommand)
            End If
        ElseIf LCase(Msg) = "32" Or action = "32" Then
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 1 Then
                Command = MsgArr(0).Replace(MsgArr(0), "last")
                Command = Command + "+" & flagCommand
            Else
                Command = Msg.Replace(Msg, "last" & "+" & flagCommand)
            End If
        ElseIf LCase(action) = "34" Then
            ' Only the leading code is swapped, because everything from the first '+' onward is
            ' copied unchanged. '34+98765+100' becomes 'tfr+98765+100', and the three-field check
            ' then appends the PIN.
            Command = "tfr" & Msg.Substring(action.Length)
            MsgArr = Command.Split("+")
            If MsgArr.Length > 3 Then

                Command = Command
            Else
                Command = Command & "+" & flagCommand
            End If
        ElseIf LCase(action) = "35" Then
            Command = "ret" & Msg.Substring(action.Length)
            MsgArr = Command.Split("+")
            If MsgArr.Length > 3 Then

                Command = Command
            Else
                Command = Command & "+" & flagCommand
            End If
        ElseIf LCase(action) = "36" Then
            Command = "reg" & Msg.Substring(action.Length)
            MsgArr = Command.Split("+")
            If MsgArr.Length > 3 Then

                Command = Command
            Else
                Command = Command & "+" & flagCommand
            End If
        ElseIf LCase(action) = "37" Then
            ' Status keeps only the first field after the code, so '37+555+9' becomes
            ' 'status+555+PIN' and any further fields are dropped.
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 2 Then
                Command = MsgArr(0).Replace(MsgArr(0), "status")
                Command = Command & "+" & MsgArr(1) & "+" & flagCommand
            Else
                ' With a single field, '37+555' becomes 'status+555' and then 'status+555+PIN'.
                Command = Msg.Replace(LCase(action), "status")
                Command = Command & "+" & flagCommand
            End If
        End If
        Return Command
    End Function
#End Region
#Region "Static"
    ''' <summary>
    ''' Maps the single-digit Singapore codes: 8 balance, 7 last, 9 transfer, 0 reversal, 5
    ''' registration and 6 status. Balance and last ignore any fields after the code, and each
    ''' command that is built ends with the stored PIN.
    ''' </summary>
    Function SingaporeSmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim action As String = ""
        Dim flagCommand As String = ""
        Dim Command As String = ""
        Dim MsgArr() As String
        Dim MsgArr1() As String
        Dim MsgArr2() As String
        Dim MsgArr3() As String
        Dim MsgArr4() As String
        Dim MsgArr5() As String
        If UserDetailDictionary.ContainsKey(mob) Then
            Dim dr = UserDetailDictionary(mob)
            flagCommand = dr.pinn
        Else
            Command = ""
            Return Command
        End If
        If Msg.Contains("+") Then
            action = Msg.Substring(0, Msg.IndexOf("+"))
        End If
        ' The comparison is exact, on either the whole message or the leading code. So '8' and
        ' '8+anything' match, but '80+...' does not.
        If LCase(Msg) = "8" Or action = "8" Then
            If Msg.Contains("+") Then
                MsgArr = Msg.Split("+")
                MsgArr(0) = MsgArr(0).Replace(MsgArr(0), "bal")
                Command = MsgArr(0) & "+" & flagCommand
            Else
                Msg = Msg.Replace(Msg, "bal")
                Command = Msg & "+" & flagCommand
            End If

        ElseIf LCase(Msg) = "7" Or action = "7" Then
            If Msg.Contains("+") Then
                MsgArr1 = Msg.Split("+")
                MsgArr1(0) = MsgArr1(0).Replace(MsgArr1(0), "last")
                Command = MsgArr1(0) & "+" & flagCommand
            Else
                Msg = Msg.Replace(Msg, "last")
                Command = Msg & "+" & flagCommand
            End If
        ElseIf LCase(action) = "9" Then
            MsgArr2 = Msg.Split("+")
            MsgArr2(0) = MsgArr2(0).Replace(MsgArr2(0), "tfr")
            ' Fields beyond the third are discarded, so "9+98765+100+1111" becomes
            ' "tfr+98765+100+PIN". With fewer than three fields, no command is built. The
            ' reversal and registration codes behave the same way.
            If MsgArr2.Length > 2 Then Command = MsgArr2(0) & "+" & MsgArr2(1) & "+" & MsgArr2(2) & "+" & flagCommand
        ElseIf LCase(action) = "0" Then
            MsgArr3 = Msg.Split("+")
            MsgArr3(0) = MsgArr3(0).Replace(MsgArr3(0), "ret")
            If MsgArr3.Length > 2 Then Command = MsgArr3(0) & "+" & MsgArr3(1) & "+" & MsgArr3(2) & "+" & flagCommand
        ElseIf LCase(action) = "5" Then
            MsgArr4 = Msg.Split("+")
            MsgArr4(0) = MsgArr4(0).Replace(MsgArr4(0), "reg")
            If MsgArr4.Length > 2 Then Command = MsgArr4(0) & "+" & MsgArr4(1) & "+" & MsgArr4(2) & "+" & flagCommand
        ElseIf LCase(action) = "6" Then
            MsgArr5 = Msg.Split("+")
            MsgArr5(0) = MsgArr5(0).Replace(MsgArr5(0), "status")
            ' Status has no length check, but the message holds a '+' here, so index 1 exists.
            ' '6+555' becomes 'status+555+PIN', and later fields are dropped.
            Command = MsgArr5(0) & "+" & MsgArr5(1) & "+" & flagCommand

        End If
        Return Command
    End Function
#End Region
#Region "Dynamic"
    ''' <summary>
    ''' Maps the Quavolia codes: 100 balance, 101 transfer, 102 reversal, 103 registration, 104
    ''' last, 105 status.
    ''' </summary>
    Function QuavoliaWithStarSmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim action As String = ""
        Dim flagCommand As String = ""
        Dim Command As String = ""
        Dim MsgArr() As String = Nothing
        If UserDetailDictionary.ContainsKey(mob) Then
            Dim dr = UserDetailDictionary(mob)
            flagCommand = dr.pinn
        Else
            Command = ""
            Return Command
        End If
        If Msg.Contains("+") Then
            action = Msg.Substring(0, Msg.IndexOf("+"))
        End If
        ' '100+1111' yields 'bal+PIN', dropping the sender's fields. Code 104 behaves the same way
        ' with 'last'.
        If LCase(Msg) = "100" Or action = "100" Then
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 1 Then
                Command = MsgArr(0).Replace(MsgArr(0), "bal")
                Command = Command + "+" & flagCommand
            Else
                Command = Msg.Replace(Msg, "bal" & "+" & flagCommand)
            End If
        ElseIf LCase(action) = "101" Then
            ' '101+98765+100' becomes 'tfr+98765+100+PIN'. With a fourth field, the message is
            ' forwarded unchanged apart from the code. Codes 102 and 103 follow the same rule.
            Command = "tfr" & Msg.Substring(action.Length)
            MsgArr = Command.Split("+")
            If MsgArr.Length > 3 Then

                Command = Command
            Else
                Command = Command & "+" & flagCommand
            End If
        ElseIf LCase(action) = "102" Then
            Command = "ret" & Msg.Substring(action.Length)
            MsgArr = Command.Split("+")
            If MsgArr.Length > 3 Then

                Command = Command
            Else
                Command = Command & "+" & flagCommand
            End If
        ElseIf LCase(action) = "103" Then
            Command = "reg" & Msg.Substring(action.Length)
            MsgArr = Command.Split("+")
            If MsgArr.Length > 3 Then

                Command = Command
            Else
                Command = Command & "+" & flagCommand
            End If
        ElseIf LCase(Msg) = "104" Or action = "104" Then
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 1 Then
                Command = MsgArr(0).Replace(MsgArr(0), "last")
                Command = Command + "+" & flagCommand
            Else
                Command = Msg.Replace(Msg, "last" & "+" & flagCommand)
            End If
        ElseIf LCase(action) = "105" Then
            MsgArr = Msg.Split("+")
            If MsgArr.Length > 2 Then
                Command = MsgArr(0).Replace(MsgArr(0), "status")
                Command = Command & "+" & MsgArr(1) & "+" & flagCommand
            Else
                ' With one field, no PIN is added here: '105+555' becomes just 'status+555'. By
                ' contrast, '105+555+9' takes the branch above and becomes 'status+555+PIN'.
                Command = "status" & Msg.Substring(action.Length)
            End If
        End If
        Return Command
    End Function
#End Region
#Region "Agio"
    ''' <summary>
    ''' Maps the Weltevel layout, which may use "." or "+" as its separator and an optional "P"
    ''' prefix.
    ''' </summary>
    Function WeltevelSmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim MsgArr() As String
        MsgArr = Nothing
        ' Dots become '+' before anything else, so both separators are handled alike.
        Msg = Msg.Replace(".", "+").Trim
        Dim flagCommand As String = ""
        Dim CommandString As String = ""

        Dim MsgArr1() As String = Nothing
        If UserDetailDictionary.ContainsKey(mob) Then
            Dim dr = UserDetailDictionary(mob)
            flagCommand = dr.pinn
        Else
            CommandString = ""
            Return CommandString
        End If
        If Msg.Contains("+") Then
            ' The optional prefix is removed together with its separator. 'P.BALL' becomes
            ' 'P+BALL' and then 'BALL', which leaves a single field.
            Msg = Msg.Replace("p+", "").Replace("P+", "")
            MsgArr = Msg.Split("+")
        ElseIf Msg.Contains(".") Then
            Msg = Msg.Replace("p.", "").Replace("P.", "")
            MsgArr = Msg.Split(".")
        Else
            MsgArr = Msg.Split("+")
        End If
        ' Keywords are matched against the first field in any case, while Replace uses the field
        ' as written. 'ball+1111' becomes 'bal+1111', and a bare 'BALL' becomes 'bal+PIN'.
        If LCase(MsgArr(0)) = "ball" Then
            MsgArr1 = Msg.Split("+")
            If MsgArr1.Length > 1 Then
                CommandString = Msg.Replace(MsgArr(0), "bal")
            Else
                CommandString = Msg.Replace(Msg, "bal" & "+" & flagCommand)
            End If
        ElseIf LCase(MsgArr(0)) = "trf" Then
            ' 'trf.98765.100' arrives here as 'trf+98765+100', which has three fields, and becomes
            ' 'tfr+98765+100+PIN'. With four or more fields, only the keyword changes.
            CommandString = Msg.Replace(MsgArr(0), "tfr")
            If MsgArr.Length > 3 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        ElseIf LCase(MsgArr(0)) = "rev" Then
            CommandString = Msg.Replace(MsgArr(0), "ret")
            If MsgArr.Length > 3 Then

                ' A reversal that already has four or more fields also loses every '-' in the
                ' whole command. For example, 'rev+X-1+100+1111' becomes 'ret+X1+100+1111'.
                CommandString = CommandString.Replace("-", "")
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        ElseIf LCase(MsgArr(0)) = "regac" Then
            CommandString = Msg.Replace(MsgArr(0), "reg")
            MsgArr1 = CommandString.Split("+")
            If MsgArr1.Length > 3 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        ElseIf LCase(MsgArr(0)) = "crlist" Then
            ' With fields, both list keywords map to 'last10' and keep the sender's fields without
            ' adding the stored PIN, so 'crlist+1111' becomes 'last10+1111'. Without fields, the
            ' keyword is kept in lower case, so 'CRLIST' becomes 'crlist+PIN'.
            If MsgArr.Length > 1 Then

                CommandString = Msg.Replace(MsgArr(0), "last10")
            Else

                CommandString = Msg.Replace(Msg, "crlist" & "+" & flagCommand)
            End If
        ElseIf LCase(MsgArr(0)) = "drlist" Then
            If MsgArr.Length > 1 Then

                CommandString = Msg.Replace(MsgArr(0), "last10")

            Else

                CommandString = Msg.Replace(Msg, "drlist" & "+" & flagCommand)
            End If
        End If
        Return CommandString
    End Function
#End Region
#Region "TorviLia"

    ''' <summary>
    ''' Maps the TorviLia layout, where spaces separate the fields.
    ''' </summary>
    Function TorviLiaSmsFormat(ByVal Msg As String, ByVal mob As String)
        Msg = Msg.Replace(" ", "+").Trim()
        Dim MsgArr() As String = Msg.Split("+")
        Dim flagCommand As String = ""
        Dim CommandString As String = ""
        Dim MsgA() As String = Nothing
        If UserDetailDictionary.ContainsKey(mob) Then
            Dim dr = UserDetailDictionary(mob)
            flagCommand = dr.pinn
        Else
            CommandString = ""
            Return CommandString
        End If
        ' When there is no separator, MsgArr holds the whole message as its only field.
        If Msg.Contains("+") Then
            MsgArr = Msg.Split("+")
        End If

        ' LCase is applied to the message, so this match ignores case: "BAL" also matches. Any
        ' message containing "bal" is treated as a balance request.
        If LCase(Msg).Contains("bal") Then
            MsgA = Msg.Split("+")
            If MsgA.Length > 1 Then
                ' 'bal 1111' becomes 'bal+1111' with no stored PIN, while a bare 'BAL' becomes
                ' 'bal+PIN'.
                CommandString = Msg.Replace(MsgArr(0), "bal")
            Else
                CommandString = Msg.Replace(Msg, "bal" & "+" & flagCommand)
            End If
        ElseIf LCase(MsgArr(0)) = "tfr" Then
            ' Transfer and reversal count fields on the message as sent. 'tfr 98765 100' has three
            ' fields and becomes 'tfr+98765+100+PIN', while a message with four fields passes
            ' through unchanged.
            CommandString = Msg.Replace(MsgArr(0), "tfr")
            If MsgArr.Length > 3 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        ElseIf LCase(MsgArr(0)) = "ret" Then
            CommandString = Msg.Replace(MsgArr(0), "ret")
            If MsgArr.Length > 3 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If

        ElseIf LCase(MsgArr(0)) = "regac" Then
            CommandString = Msg.Replace(MsgArr(0), "reg")
            MsgA = CommandString.Split("+")
            If MsgA.Length > 3 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        ElseIf LCase(MsgArr(0)) = "chpin" Then
            ' chpin, trnst, lastrech and status need only three fields to count as complete, not
            ' four. 'chpin 2222' becomes 'chgpin+2222+PIN', and 'chpin 1111 2222' is forwarded as
            ' 'chgpin+1111+2222'.
            CommandString = Msg.Replace(MsgArr(0), "chgpin")
            MsgA = CommandString.Split("+")
            If MsgA.Length > 2 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        ElseIf LCase(MsgArr(0)) = "trnst" Then
            ' 'trnst 555' becomes 'txid+555+PIN'.
            CommandString = Msg.Replace(MsgArr(0), "txid")
            MsgA = CommandString.Split("+")
            If MsgA.Length > 2 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If
        ElseIf LCase(MsgArr(0)) = "lastrech" Then
            ' A bare 'lastrech' becomes 'last+PIN'.
            CommandString = Msg.Replace(MsgArr(0), "last")
            MsgA = CommandString.Split("+")
            If MsgA.Length > 2 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If

        ElseIf LCase(MsgArr(0)) = "status" Then
            ' status keeps its own keyword, so only the PIN rule applies.
            CommandString = Msg.Replace(MsgArr(0), "status")
            MsgA = CommandString.Split("+")
            If MsgA.Length > 2 Then

                CommandString = CommandString
            Else
                CommandString = CommandString & "+" & flagCommand
            End If

        End If
        Return CommandString
    End Function
#End Region
#Region "Epay"
    ''' <summary>
    ''' Maps the Epay layout, where spaces separate the fields. A message with no separator is
    ''' read as a single field.
    ''' </summary>
    Function EpaySmsFormat(ByVal Msg As String, ByVal mob As String)
        Msg = Msg.Replace(" ", "+").Trim()
        Dim MsgArr() As String
        MsgArr = Msg.Split("+")
        Dim flagCommand As String = ""
        Dim CommandString As String = ""
        flagCommand = ""
        CommandString = ""
        If UserDetailDictionary.ContainsKey(mob) Then
            Dim dr = UserDetailDictionary(mob)
            flagCommand = dr.pinn
        Else
            CommandString = ""
            Return CommandString
        End If
        If Msg.Contains("+") Then
            MsgArr = Msg.Split("+")
        End If

        ' Contains runs on the message as sent, and LCase only converts its True or False result,
        ' so this match is case-sensitive: 'bal' matches but 'BAL' does not. A match always yields
        ' 'bal+PIN', whatever other fields were sent.
        If LCase(Msg.Contains("bal")) Then
            CommandString = Msg.Replace(Msg, "bal" & "+" & flagCommand)
        ElseIf LCase(Msg.Contains("cr")) Then
            ' Every 'cr' in the message becomes 'last3', and then the PIN is appended. 'cr' gives
            ' 'last3+PIN', and 'cr 5' gives 'last3+5+PIN'. This test is also case-sensitive, and
            ' it runs before the keyword branches.
            CommandString = Msg.Replace("cr", "last3")
            CommandString = CommandString & "+" & flagCommand
        ElseIf LCase(MsgArr(0)) = "trf" Then
            ' Here and in the branches below, the stored PIN is appended whatever the field count,
            ' so 'trf 98765 100' becomes 'tfr+98765+100+PIN'.
            CommandString = Msg.Replace(MsgArr(0), "tfr")
            CommandString = CommandString & "+" & flagCommand
        ElseIf LCase(MsgArr(0)) = "reg" Then
            CommandString = Msg.Replace(MsgArr(0), "reg")
            CommandString = CommandString & "+" & flagCommand

        ElseIf LCase(MsgArr(0)) = "rev" Then
            CommandString = Msg.Replace(MsgArr(0), "ret")
            CommandString = CommandString & "+" & flagCommand
        ElseIf LCase(MsgArr(0)) = "ret" Then
            ' In this layout an incoming 'ret' becomes 'chkbal', so 'ret 555' gives
            ' 'chkbal+555+PIN'. The keyword that maps to 'ret' is 'rev'.
            CommandString = Msg.Replace(MsgArr(0), "chkbal")
            CommandString = CommandString & "+" & flagCommand

        End If
        Return CommandString
    End Function


#End Region

#End Region
#End Region
End Class
