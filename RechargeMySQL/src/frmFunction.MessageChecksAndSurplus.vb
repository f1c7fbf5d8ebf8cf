' Sorts operator reply text into outcomes and works out marked-up and reduced amounts for
' recharges. ChckDictionary reads per-service templates from MsgParserDictionary, and
' Check_Brasatix_Response reads templates from two MySQL tables through ConStr1. Both turn
' `<name>` placeholders into named regex groups and return one space-separated string. Its first
' word gives the outcome, and the captured fields follow in a fixed order. SurPlus looks up a rate
' in SurPlusDictionary and adds it to an amount, while GetExtraCommission takes a rate away.
' Errors are not thrown: each method prepends them to ErrorLogTab, and callers then receive an
' empty string or zero.
Imports MySql.Data.MySqlClient
Imports System.Text.RegularExpressions
Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    Private Sub PmntCrdtNotification_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
    ''' <summary>
    ''' Tests the reply against the entry for Serv in a fixed order and returns at the first hit.
    ''' The order is success templates, the success message, success phrases, failure templates, the
    ''' failure message, failure phrases, server-down templates, the server-down message, then
    ''' server-down phrases. Template hits return "success", "failed" or "balance" followed by eight
    ''' fields. Text hits return "SuccessUnknown", "FAILEDUnknown" or "stop_channel". Anything else,
    ''' including an unknown service, returns "".
    ''' </summary>
    Function ChckDictionary(ByVal Serv As String, ByVal inboxmsg As String)
        Dim client As New MsgParser
        Dim Result As String = ""
        Try
            If MsgParserDictionary.ContainsKey(Serv) Then
                Dim mssg = MsgParserDictionary.Item(Serv)
                Dim SuccessRegex As String = mssg.SuccGrammer.ToString
                Dim SuccMsg As String = mssg.SuccMsg
                Dim SuccPhrse As String = mssg.SuccPhrse
                Dim FlrMsg2 As String = mssg.FailGrammer
                Dim FailMsg As String = mssg.FailMsg
                Dim FailPhrse As String = mssg.FailPhrse
                Dim ServerDown As String = mssg.SerDwnGrammer
                Dim SerDwnMsg As String = mssg.SerDwnMsg
                Dim SerDwnPhrse As String = mssg.SerDwnPhrse
                ' Line breaks are removed so that a reply split over several lines reads as one
                ' line; without this, `.*` in a template could not cross the old line ends.
                If inboxmsg.Contains(vbCr) Then inboxmsg = inboxmsg.Replace(vbCr, "")
                If inboxmsg.Contains(vbLf) Then inboxmsg = inboxmsg.Replace(vbLf, "")
                If inboxmsg.Contains(vbCrLf) Then inboxmsg = inboxmsg.Replace(vbCrLf, "")

                ' Each "|"-separated alternative is tried as its own pattern, in order. Because of
                ' this split, a template cannot use regex alternation inside itself.
                Dim SuccStatusRegex() As String = mssg.SuccGrammer.Split(New Char() {"|"c})
                Dim msg As String = SuccessRegex.Replace(",", "").Replace("(", "").Replace(")", "")
                For Each StatusMsg In SuccStatusRegex
                    Dim pattern As String = ""
                    ' Commas and parentheses are stripped from both the template and the reply
                    ' (below), so punctuation differences do not block a match and a template's
                    ' own brackets cannot form groups. The named groups are added after this step,
                    ' so their parentheses survive.
                    StatusMsg = StatusMsg.Replace(",", "").Replace("(", "").Replace(")", "")
                    ' Text that is not a known placeholder stays as regex, so characters such as
                    ' "." keep their regex meaning. Example: "Rs <amt> to <mobileno>" becomes "Rs
                    ' (?<amt>\d+) to (?<mobileno>\d+)". `<anytext>` becomes an unnamed group, so
                    ' it never shows up in the result.
                    pattern = StatusMsg.Replace("<mobileno>", "(?<mobileno>\d+)").Replace("<amt>", "(?<amt>\d+)").Replace("<bal>", "(?<bal>[0-9\s]+)").Replace("<txid>", "(?<txid>[A-Za-z0-9\-\.]+)").Replace("<mytxid>", "(?<mytxid>[A-Za-z0-9\-\.]+)").Replace("<anytext>", "(.*)").Replace("<txidname>", "(?<txidname>[a-zA-Z\s\.\,]+)").Replace("<txidalpha>", "(?<txidalpha>[A-Za-z0-9\-]+)").Replace("<anytextalpha>", "(?<anytextalpha>[A-Za-z0-9\-]+)").Replace("<mobilenoalpha>", "(?<mobilenoalpha>[A-Za-z0-9_\-]+)")

                    ' An empty alternative, from an empty grammar or from "a||b", would match
                    ' every reply. Replacing it with fixed text means it only matches a reply that
                    ' contains that text.
                    If pattern = "" Then
                        pattern = "No Regex Found"
                    End If
                    If pattern.Contains(vbCr) Then pattern = pattern.Replace(vbCr, "")
                    If pattern.Contains(vbLf) Then pattern = pattern.Replace(vbLf, "")
                    If pattern.Contains(vbCrLf) Then pattern = pattern.Replace(vbCrLf, "")

                    ' A template that does not form a valid regex throws here. The Catch below
                    ' logs it, and classification for this reply ends with "".
                    Dim regex2 As Regex = New Regex(pattern, RegexOptions.IgnoreCase)

                    Dim match As Match = regex2.Match(inboxmsg.Replace(",", "").Replace("(", "").Replace(")", ""))

                    ' Every group name is read even when the pattern lacks it; missing groups give
                    ' "", so each field keeps its position. Example: matching "Rs 100 to
                    ' 9876543210" gives "success 9876543210 100" followed by six spaces for the
                    ' six empty fields.
                    If match.Success Then
                        Result = "success"
                        Result = Result + " " + match.Groups("mobileno").Value
                        Result = Result + " " + match.Groups("amt").Value
                        Result = Result + " " + match.Groups("bal").Value
                        Result = Result + " " + match.Groups("txid").Value
                        Result = Result + " " + match.Groups("txidalpha").Value
                        Result = Result + " " + match.Groups("txidname").Value.Replace(" ", "_")
                        Result = Result + " " + match.Groups("mytxid").Value
                        Result = Result + " " + match.Groups("mobilenoalpha").Value
                        Return Result
                    End If
                Next
                ' This checks whether the stored message appears inside the reply. An empty stored
                ' message never matches.
                If Trim(SuccMsg) <> "" AndAlso InStr(Trim(inboxmsg), Trim(SuccMsg)) > 0 Then
                    Result = "SuccessUnknown"
                    Return Result
                End If

                ' Phrases are plain substring tests on the reply with line breaks removed, but
                ' commas and parentheses are still present here. Empty entries are skipped because
                ' InStr with an empty search string returns 1 and would count as a hit.
                If Not SuccPhrse = "" Then
                    Dim SuccPhrses() As String = mssg.SuccPhrse.Split(New Char() {"|"c})
                    For Each Succmssg In SuccPhrses
                        If Not Succmssg = "" Then
                            If InStr(Trim(inboxmsg), Trim(Succmssg)) Then
                                Result = "SuccessUnknown"
                                Return Result
                            End If
                        End If
                    Next
                End If
                ' Failure templates are prepared and matched exactly like the success templates,
                ' but a hit returns the "failed" prefix with the same eight fields.
                Dim FailStatusRegex() As String = mssg.FailGrammer.Split(New Char() {"|"c})
                msg = FlrMsg2.Replace(",", "").Replace("(", "").Replace(")", "")
                For Each StatusMsg In FailStatusRegex
                    Dim pattern As String = ""
                    StatusMsg = StatusMsg.Replace(",", "").Replace("(", "").Replace(")", "")
                    pattern = StatusMsg.Replace("<mobileno>", "(?<mobileno>\d+)").Replace("<amt>", "(?<amt>\d+)").Replace("<bal>", "(?<bal>[0-9\s]+)").Replace("<txid>", "(?<txid>[A-Za-z0-9\-\.]+)").Replace("<mytxid>", "(?<mytxid>[A-Za-z0-9\-\.]+)").Replace("<anytext>", "(.*)").Replace("<txidname>", "(?<txidname>[a-zA-Z\s\.\,]+)").Replace("<txidalpha>", "(?<txidalpha>[A-Za-z0-9\-]+)").Replace("<anytextalpha>", "(?<anytextalpha>[A-Za-z0-9\-]+)").Replace("<mobilenoalpha>", "(?<mobilenoalpha>[A-Za-z0-9_\-]+)")
                    If pattern = "" Then
                        pattern = "No Regex Found"
                    End If
                    If pattern.Contains(vbCr) Then pattern = pattern.Replace(vbCr, "")
                    If pattern.Contains(vbLf) Then pattern = pattern.Replace(vbLf, "")
                    If pattern.Contains(vbCrLf) Then pattern = pattern.Replace(vbCrLf, "")

                    Dim regex2 As Regex = New Regex(pattern, RegexOptions.IgnoreCase)

                    Dim match As Match = regex2.Match(inboxmsg.Replace(",", "").Replace("(", "").Replace(")", ""))

                    If match.Success Then
                        Result = "failed"
                        Result = Result + " " + match.Groups("mobileno").Value
                        Result = Result + " " + match.Groups("amt").Value
                        Result = Result + " " + match.Groups("bal").Value
                        Result = Result + " " + match.Groups("txid").Value
                        Result = Result + " " + match.Groups("txidalpha").Value
                        Result = Result + " " + match.Groups("txidname").Value.Replace(" ", "_")
                        Result = Result + " " + match.Groups("mytxid").Value
                        Result = Result + " " + match.Groups("mobilenoalpha").Value
                        Return Result
                    End If
                Next
                ' The arguments are the other way round from the success check, so this tests
                ' whether the whole trimmed reply appears inside the stored failure message. An
                ' empty reply makes InStr return 1, so such a reply reaches "FAILEDUnknown" here.
                If InStr(Trim(FailMsg), Trim(inboxmsg)) Then
                    Result = "FAILEDUnknown"
                    Return Result
                End If
                If Not FailPhrse = "" Then
                    Dim flrPhrse() As String = mssg.FailPhrse.Split(New Char() {"|"c})
                    For Each flrPhraseMsg In flrPhrse
                        If Not flrPhraseMsg = "" Then
                            If InStr(Trim(inboxmsg), Trim(flrPhraseMsg)) Then
                                Result = "FAILEDUnknown"
                                Return Result
                            End If
                        End If
                    Next
                End If

                ' A server-down template hit returns the "balance" prefix with the same eight
                ' fields in the same order.
                Dim SerDwnStatusRegex() As String = mssg.SerDwnGrammer.Split(New Char() {"|"c})
                msg = ServerDown.Replace(",", "").Replace("(", "").Replace(")", "")
                For Each StatusMsg In SerDwnStatusRegex
                    Dim pattern As String = ""
                    StatusMsg = StatusMsg.Replace(",", "").Replace("(", "").Replace(")", "")
                    pattern = StatusMsg.Replace("<mobileno>", "(?<mobileno>\d+)").Replace("<amt>", "(?<amt>\d+)").Replace("<bal>", "(?<bal>[0-9\s]+)").Replace("<txid>", "(?<txid>[A-Za-z0-9\-\.]+)").Replace("<mytxid>", "(?<mytxid>[A-Za-z0-9\-\.]+)").Replace("<anytext>", "(.*)").Replace("<txidname>", "(?<txidname>[a-zA-Z\s\.\,]+)").Replace("<txidalpha>", "(?<txidalpha>[A-Za-z0-9\-]+)").Replace("<anytextalpha>", "(?<anytextalpha>[A-Za-z0-9\-]+)").Replace("<mobilenoalpha>", "(?<mobilenoalpha>[A-Za-z0-9_\-]+)")

                    If pattern = "" Then
                        pattern = "No Regex Found"
                    End If

                    Dim regex2 As Regex = New Regex(pattern, RegexOptions.IgnoreCase)

                    Dim match As Match = regex2.Match(inboxmsg.Replace(",", "").Replace("(", "").Replace(")", ""))

                    If match.Success Then
                        Result = "balance"
                        Result = Result + " " + match.Groups("mobileno").Value
                        Result = Result + " " + match.Groups("amt").Value
                        Result = Result + " " + match.Groups("bal").Value
                        Result = Result + " " + match.Groups("txid").Value
                        Result = Result + " " + match.Groups("txidalpha").Value
                        Result = Result + " " + match.Groups("txidname").Value.Replace(" ", "_")
                        Result = Result + " " + match.Groups("mytxid").Value
                        Result = Result + " " + match.Groups("mobilenoalpha").Value
                        Return Result
                    End If
                Next

                ' This containment test is also reversed. A hit returns "", the same value as no
                ' classification, and the server-down phrases below are then not checked.
                If InStr(Trim(SerDwnMsg), Trim(inboxmsg)) Then
                    Result = ""
                    Return Result
                End If

                If Not SerDwnPhrse = "" Then
                    Dim SerDwnPhrses() As String = mssg.SerDwnPhrse.Split(New Char() {"|"c})
                    For Each SerDwnPhrs In SerDwnPhrses
                        If Not SerDwnPhrs = "" Then
                            If InStr(Trim(inboxmsg), Trim(SerDwnPhrs)) Then
                                Result = "stop_channel"
                                Return Result
                            End If

                        End If

                    Next
                End If

            End If

        Catch ex As Exception
            ' The two inserts at index 0 place the separator line above the entry, so the newest
            ' errors sit at the top of the log.
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try

        Return Result
    End Function
    ''' <summary>
    ''' Scans the rows of success_message, then those of fail_message, and uses each stored message
    ''' as a template. The first matching row decides the result: the outcome word, the eight
    ''' captured fields, the row's sender, and a closing "success" or "fail". If no row matches, or
    ''' an error occurs, it returns "".
    ''' </summary>
    Function Check_Brasatix_Response(ByVal inboxmsg As String)
        Dim success As String = ""
        Try


            Dim SuccessRegex As String = ""
            Dim pattern As String = ""
            ' Each table gets its own connection. The nested Using blocks close the reader,
            ' command and connection even when Return leaves from inside the loop.
            Dim con As MySqlConnection = New MySqlConnection(ConStr1)
            Using (con)
                ' Rows are ordered by sender, so if several senders' templates match, the one that
                ' sorts first wins.
                Dim cmd As MySqlCommand = New MySqlCommand("select message,sender from success_message order by sender", con)
                Using (cmd)
                    con.Open()
                    ' The timeout is in seconds (14400 is four hours). It is set before
                    ' ExecuteReader, so it applies to that call.
                    cmd.CommandTimeout = 14400
                    Dim dr As MySqlDataReader = cmd.ExecuteReader()
                    Using (dr)
                        While dr.Read()
                            ' A NULL message column makes this cast throw. The Catch then ends
                            ' both table scans.
                            SuccessRegex = CType((dr.Item("message")), String)
                            SuccessRegex = SuccessRegex.Replace(",", "").Replace("(", "").Replace(")", "")

                            ' The placeholder set differs from ChckDictionary: `<bal>` accepts
                            ' digits only, `<optid>` and `<status>` are added, and
                            ' `<mobilenoalpha>` is absent. `<status>` is captured but never added
                            ' to the result.
                            pattern = SuccessRegex.Replace("<mobileno>", "(?<mobileno>\d+)").Replace("<amt>", "(?<amt>\d+)").Replace("<bal>", "(?<bal>\d+)").Replace("<txid>", "(?<txid>[A-Za-z0-9\-\.]+)").Replace("<mytxid>", "(?<mytxid>[A-Za-z0-9\-\.]+)").Replace("<optid>", "(?<optid>[A-Za-z0-9\-\.]+)").Replace("<anytext>", "(.*)").Replace("<txidname>", "(?<txidname>[a-zA-Z\s\.\,]+)").Replace("<txidalpha>", "(?<txidalpha>[A-Za-z0-9\-]+)").Replace("<anytextalpha>", "(?<anytextalpha>[A-Za-z0-9\-]+)").Replace("<status>", "(?<status>[a-zA-Z\s\.\,]+)")

                            If pattern = "" Then
                                pattern = "No Regex Found"
                            End If

                            Dim regex2 As Regex = New Regex(pattern, RegexOptions.IgnoreCase)

                            ' Only commas and parentheses are removed from the reply here. Line
                            ' breaks remain, so `.` in a template cannot match across them.
                            Dim match As Match = regex2.Match(inboxmsg.Replace(",", "").Replace("(", "").Replace(")", ""))

                            ' Example result: "success 9876543210 100 50 T1     O1 SENDER
                            ' success". Empty fields still add their space, and the outcome word
                            ' is repeated at the end.
                            If match.Success Then
                                success = "success"
                                success = success + " " + match.Groups("mobileno").Value
                                success = success + " " + match.Groups("amt").Value
                                success = success + " " + match.Groups("bal").Value
                                success = success + " " + match.Groups("txid").Value
                                success = success + " " + match.Groups("txidalpha").Value
                                success = success + " " + match.Groups("txidname").Value.Replace(" ", "_")
                                success = success + " " + match.Groups("mytxid").Value
                                success = success + " " + match.Groups("optid").Value
                                success += " " & dr("sender")
                                success = success + " success"
                                Return success
                            End If
                        End While
                    End Using
                End Using

            End Using

            ' The failure table is only read when no success row matched. It uses the same steps
            ' but adds the " fail" suffix.
            Dim con2 As MySqlConnection = New MySqlConnection(ConStr1)
            Using (con2)
                Dim cmd As MySqlCommand = New MySqlCommand("select message,sender from fail_message order by sender", con2)
                Using (cmd)
                    con2.Open()
                    cmd.CommandTimeout = 14400
                    Dim dr As MySqlDataReader = cmd.ExecuteReader()
                    Using (dr)
                        While dr.Read()
                            SuccessRegex = CType((dr.Item("message")), String)
                            SuccessRegex = SuccessRegex.Replace(",", "").Replace("(", "").Replace(")", "")

                            pattern = SuccessRegex.Replace("<mobileno>", "(?<mobileno>\d+)").Replace("<amt>", "(?<amt>\d+)").Replace("<bal>", "(?<bal>\d+)").Replace("<txid>", "(?<txid>[A-Za-z0-9\-\.]+)").Replace("<optid>", "(?<optid>[A-Za-z0-9\-\.]+)").Replace("<mytxid>", "(?<mytxid>[A-Za-z0-9\-\.]+)").Replace("<anytext>", "(.*)").Replace("<txidname>", "(?<txidname>[a-zA-Z\s\.\,]+)").Replace("<txidalpha>", "(?<txidalpha>[A-Za-z0-9\-]+)").Replace("<anytextalpha>", "(?<anytextalpha>[A-Za-z0-9\-]+)").Replace("<status>", "(?<status>[a-zA-Z\s\.\,]+)")

                            If pattern = "" Then
                                pattern = "No Regex Found"
                            End If

                            Dim regex2 As Regex = New Regex(pattern, RegexOptions.IgnoreCase)

                            Dim match As Match = regex2.Match(inboxmsg.Replace(",", "").Replace("(", "").Replace(")", ""))

                            If match.Success Then
                                success = "failed"
                                success = success + " " + match.Groups("mobileno").Value
                                success = success + " " + match.Groups("amt").Value
                                success = success + " " + match.Groups("bal").Value
                                success = success + " " + match.Groups("txid").Value
                                success = success + " " + match.Groups("txidalpha").Value
                                success = success + " " + match.Groups("txidname").Value.Replace(" ", "_")
                                success = success + " " + match.Groups("mytxid").Value
                                success = success + " " + match.Groups("optid").Value
                                success += " " & dr("sender")
                                success += " fail"
                                Return success
                            End If

                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' Any exception in either scan is logged with this prefix, and the function returns
            ' whatever success holds at that point.
            ErrorLogTab = ErrorLogTab.Insert(0, " Error In Check_Brasatix_Reponse " & Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
        Return success
    End Function
    ''' <summary>
    ''' Looks up the rate for this user, service and app type, and returns Amt with the flat or
    ''' percentage rate added. The result is 0 when there is no entry, when Amt is out of range,
    ''' when neither flag is set, or when a conversion fails.
    ''' </summary>
    Function SurPlus(ByVal Service As String, ByVal AppType As String, ByVal Amt As Integer, ByVal UserName As String)
        Dim Min As Integer
        Dim Max As Integer
        Dim Flat As Boolean
        Dim Perc As Boolean
        Dim Commsion As Decimal
        Dim Pdt As Object
        Dim TotalSaleAmount As Decimal
        Try
            ' The key joins the three values with "+". For example, user "u1", service "MOB" and
            ' type "API" give "u1+MOB+API".
            If SurPlusDictionary.ContainsKey(UserName & "+" & Service & "+" & AppType) Then
                Pdt = SurPlusDictionary.Item(UserName & "+" & Service & "+" & AppType)
                ' Pdt is an Object, so these members are resolved at run time. A missing member or
                ' a non-numeric value throws, and the Catch returns 0.
                Min = Convert.ToInt32(Pdt.MinValuee)
                Max = Convert.ToInt32(Pdt.MaxValuee)
                Flat = Convert.ToBoolean(Pdt.Flatt)
                Perc = Convert.ToBoolean(Pdt.Percc)
                ' "%" is removed first, so both "2.5%" and "2.5" convert to 2.5.
                Commsion = Convert.ToDecimal(Pdt.Commisionn.ToString.Replace("%", ""))
                ' Both range ends are inclusive. With Min 10 and Max 500, an Amt of 10 or 500 is
                ' priced, while 501 gives 0.
                If Amt >= Min And Amt <= Max Then
                    ' Flat is tested first, so it wins if both flags are true. If neither flag is
                    ' true, TotalSaleAmount keeps its default of 0.
                    If Flat Then
                        TotalSaleAmount = Amt + Commsion
                    ElseIf Perc Then
                        ' The multiplication is done in Decimal, so large amounts do not overflow
                        ' as integers. Example: Amt 200 at 2.5 gives 5, and the method returns
                        ' 205.
                        TotalSaleAmount = (Amt * Commsion) / 100
                        TotalSaleAmount = Amt + TotalSaleAmount
                    End If
                Else
                    TotalSaleAmount = 0
                End If
            Else
                TotalSaleAmount = 0
            End If
        Catch ex As Exception
            ' The error is logged, and the function returns TotalSaleAmount, which is still 0 if
            ' the failure happened before the calculation.
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
        Return TotalSaleAmount
    End Function
    ''' <summary>
    ''' Works in the opposite direction to SurPlus: it takes the rate away from Amt. Flat is tested
    ''' first. Example: Amt 200 with flat 10 returns 190, and with a 2.5 percentage it returns 195.
    ''' If neither flag is set, it returns 0.
    ''' </summary>
    Function GetExtraCommission(ByVal flat As Boolean, ByVal perc As Boolean, ByVal commision As Decimal, ByVal Amt As Integer) As Object
        Dim netCommission As Decimal
        If flat Then
            netCommission = Amt - commision
        ElseIf perc Then
            netCommission = (Amt * commision) / 100
            netCommission = Amt - netCommission
        End If
        Return netCommission
    End Function

End Class
