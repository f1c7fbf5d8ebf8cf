' Turns a short SMS command from a registered mobile number into a "+"-separated command string,
' usually ending in that user's PIN, and translates short service codes into lowercase operator
' names. GeneralSmsFormat reads the PIN from the shared UserDetailDictionary, keyed by mobile
' number, so a number must be in that dictionary before its messages can be formatted.
' OtoMax_Ixdarex and OtoMax are separate lookup tables, and the same code can give different names
' in each, so callers must use the table that matches their code set. Each function returns an
' empty string when it cannot handle its input.
Imports System.Data.SqlClient


Imports MySql.Data.MySqlClient
Imports RechargeMySQL.MainModule
Imports RechargeMySQL.AdminPanel
Imports System.Math
Imports System.Timers
Imports System.Xml.XPath
Imports System.Security.Cryptography


Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    ''' <summary>
    ''' Branches are tried from top to bottom, and several of them match with Contains, so their
    ''' order decides which rule a message gets.
    ''' </summary>
    Public Function GeneralSmsFormat(ByVal Msg As String, ByVal mob As String)
        Dim fmsg As String = ""


        Dim pin As String
        ' An unregistered sender gets an empty string before the message is inspected at all.
        If UserDetailDictionary.ContainsKey(mob) = True Then
            Dim Mydata = UserDetailDictionary.Item(mob)
            pin = Mydata.pinn()
        Else
            fmsg = ""
            Return fmsg
        End If
        ' Every test below runs on the lowercased message, so the keyword checks are effectively
        ' case-insensitive.
        Msg = LCase(Msg)
        ' A message shorter than two characters makes Substring throw here.
        Dim sercode As String = Msg.Substring(0, 2)
        Dim msi As String = Nothing
        Dim mst As String = Nothing
        Dim mnumb As String = Nothing
        Dim mopname As String = Nothing
        Dim i As Object
        If LCase(Msg) = "cb" Then
            fmsg = Msg.Replace(Msg, "bal" & "+" & pin)
        ElseIf LCase(sercode) <> "sc" AndAlso Msg.Contains("bal") Then   'bal service
            ' Any message containing "bal" that does not start with "sc" passes through with the
            ' PIN appended; for example, "bal" becomes "bal+<pin>".
            fmsg = Msg & "+" & pin
        ElseIf LCase(sercode) <> "sc" AndAlso LCase(Msg).Contains("cr") Then
            If Msg.Length > 2 Then
                fmsg = Msg.Replace("cr", "status" & "+")
                fmsg = fmsg & "+" & pin
            Else
                fmsg = Msg.Replace("cr", "last3")
                fmsg = fmsg & "+" & pin
            End If

        ElseIf LCase(sercode) = "sb" Then
            ' Drops the two-letter prefix and trims spaces, so "sb 9876" becomes
            ' "chkbal+9876+<pin>".
            Msg = "chkbal+" & Msg.Substring(sercode.Length).Trim()
            fmsg = Msg & "+" & pin
        ElseIf LCase(sercode) = "st" Then
            ' The first field runs from index 2 up to the first "a", and the second is everything
            ' after the last "a". For example, "st98765a100" gives "tfr+98765+100+<pin>". A
            ' message with no "a" makes Substring throw.
            i = Msg.LastIndexOf("a")
            mnumb = Msg.Substring(2, Msg.IndexOf("a") - 2)
            mopname = Msg.Substring(i + 1)
            fmsg = "tfr" & "+" & mnumb + "+" + mopname & "+" & pin
        ElseIf LCase(sercode) = "sf" Then
            ' Uses the same split as the "st" case but emits "ret", so "sf12a7" gives
            ' "ret+12+7+<pin>".
            i = Msg.LastIndexOf("a")
            msi = Msg.Substring(2, Msg.IndexOf("a") - 2)
            mopname = Msg.Substring(i + 1)
            fmsg = "ret" & "+" & msi + "+" + mopname & "+" & pin
        ElseIf LCase(sercode) = "sc" Then
            ' Character 2 is skipped as a separator. The middle field ends at the first comma, and
            ' the last field follows the last comma.
            i = Msg.LastIndexOf(",")
            msi = Msg.Substring(0, 2)
            mst = Msg.Substring(3, Msg.IndexOf(",") - 3)
            mopname = Msg.Substring(i + 1)
            ' Spaces and "+" in the middle field become "_" so they are not read as extra
            ' delimiters. For example, "sc john doe,x,abc" gives "reg+abc+john_doe+ +<pin>".
            If mst.Contains("+") Or mst.Contains(" ") = True Then
                mst = mst.Replace("+", "_").Replace(" ", "_")
            End If
            fmsg = "reg" & "+" & mopname & "+" + mst + "+ +" & pin
        ElseIf LCase(Msg.Contains("rpin")) Then
            mst = Msg.Replace("rpin", "Rstpin+")
            fmsg = mst & "+" & pin
        ElseIf LCase(Msg.Contains("deact")) Then
            mst = Msg.Replace("deact", "deact+")
            fmsg = mst & "+" & pin
        ElseIf LCase(Msg.Contains("act")) Then
            mst = Msg.Replace("act", "act+")
            fmsg = mst & "+" & pin
        ElseIf LCase(Msg.Contains("chk")) Then
            mst = Msg.Replace("chk", "chk+")
            fmsg = mst & "+" & pin
        ElseIf LCase(Msg.Contains("chgpin")) Then
            ' Needs at least three space-separated words. For example, "chgpin 1111 2222" gives
            ' "chgpin+1111+2222", and fewer words throw on the index. Unlike the other branches,
            ' this one appends no PIN.
            Dim fsplit As String() = Msg.Split(" "c)
            mst = "chgpin" & "+" & fsplit(1) & "+" + fsplit(2)
            fmsg = mst
        End If

        ' Stays empty when no branch matched.
        Return fmsg
    End Function


    ''' <summary>
    ''' Matches case-insensitively, and the first matching branch wins.
    ''' </summary>
    Public Function OtoMax_Ixdarex(ByVal Ser As String)
        Dim Oto As String = ""

        If LCase(Ser) = "a" Then
            Oto = "airtel"
        ElseIf LCase(Ser) = "ar" Then
            Oto = "aircel"
        ElseIf LCase(Ser) = "i" Then
            Oto = "idea"
        ElseIf LCase(Ser) = "v" Then
            Oto = "vodafone"
        ElseIf LCase(Ser) = "d" Or LCase(Ser) = "ds" Then
            ' Here "ds" means docomo, while OtoMax maps "ds" to sundirect.
            Oto = "docomo"
        ElseIf LCase(Ser) = "b" Or LCase(Ser) = "bs" Then
            Oto = "bsnl"
        ElseIf LCase(Ser) = "r" Then
            Oto = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            Oto = "reliancejio"
        ElseIf LCase(Ser) = "lp" Then
            Oto = "loop"
        ElseIf LCase(Ser) = "ms" Then
            ' "ms" matches here first and yields "mts", so the mtnl branch below is reached only
            ' through "m".
            Oto = "mts"
        ElseIf LCase(Ser) = "vi" Or LCase(Ser) = "vs" Then
            Oto = "videocon"
        ElseIf LCase(Ser) = "u" Or LCase(Ser) = "us" Then
            Oto = "uninor"
        ElseIf LCase(Ser) = "l" Then
            Oto = "loop"
        ElseIf LCase(Ser) = "m" Or LCase(Ser) = "ms" Then
            Oto = "mtnl"
        ElseIf LCase(Ser) = "mt" Then
            Oto = "mts"

        ElseIf LCase(Ser) = "vo" Then
            Oto = "vodafone-2"

        ElseIf LCase(Ser) = "ap" Then
            Oto = "airtel"
        ElseIf LCase(Ser) = "dp" Then
            Oto = "docomo"
        ElseIf LCase(Ser) = "ip" Then
            Oto = "idea"
        ElseIf LCase(Ser) = "rp" Then
            Oto = "reliance"
        ElseIf LCase(Ser) = "vp" Then
            Oto = "vodafone"
        ElseIf LCase(Ser) = "arp" Then
            Oto = "aircel"
        ElseIf LCase(Ser) = "ad" Then
            Oto = "airteldth"
        ElseIf LCase(Ser) = "dt" Then
            Oto = "dishtv"
        ElseIf LCase(Ser) = "vd" Then
            Oto = "videocond2h"
        ElseIf LCase(Ser) = "bt" Then
            Oto = "reliancebigtv"
        ElseIf LCase(Ser) = "st" Then
            Oto = "sundirect"
        ElseIf LCase(Ser) = "ts" Then
            Oto = "tatasky"
        ElseIf LCase(Ser) = "reb" Then
            Oto = "relainceenergy"

        ElseIf LCase(Ser) = "tpb" Then
            Oto = "tatapower"
        ElseIf LCase(Ser) = "mgb" Then
            Oto = "mahanagargas"
        ElseIf LCase(Ser) = "tb" Then
            Oto = "tikona"


        ElseIf LCase(Ser) = "mlb" Then
            Oto = "mtnllandline"
        ElseIf LCase(Ser) = "blb" Then
            Oto = "bsnllandline"


        End If

        ' An unknown code leaves the result as an empty string.
        Return Oto

    End Function


    ''' <summary>
    ''' Same contract as OtoMax_Ixdarex: the first match wins, matching is case-insensitive,
    ''' and an unknown code returns an empty string. Several codes can map to one operator name.
    ''' </summary>
    Public Function OtoMax(ByVal Ser As String)
        Dim Oto As String = ""

        ' Only "rj", "tj", "pj" and "lp" give the same name in both tables. The other codes the
        ' tables share ("tb", "ds", "dt") map to different operators.
        If LCase(Ser) = "ra" Or LCase(Ser) = "pa" Or LCase(Ser) = "pal" Then
            Oto = "airtel"
        ElseIf LCase(Ser) = "ri" Or LCase(Ser) = "pi" Then
            Oto = "idea"
        ElseIf LCase(Ser) = "rv" Or LCase(Ser) = "pv" Then
            Oto = "vodafone"
        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Or LCase(Ser) = "pd" Or LCase(Ser) = "pt" Or LCase(Ser) = "btp" Then
            Oto = "docomo"
        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Or LCase(Ser) = "pb" Or LCase(Ser) = "pbl" Or LCase(Ser) = "bbd" Then
            ' "tb" gives bsnl here but tikona in OtoMax_Ixdarex.
            Oto = "bsnl"
        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "pr" Or LCase(Ser) = "prg" Or LCase(Ser) = "brd" Then
            Oto = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            Oto = "reliancejio"
        ElseIf LCase(Ser) = "lp" Then
            Oto = "loop"
        ElseIf LCase(Ser) = "rm" Or LCase(Ser) = "pm" Then
            Oto = "mts"
        ElseIf LCase(Ser) = "rk" Or LCase(Ser) = "tk" Then
            Oto = "videocon"
        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            Oto = "uninor"
        ElseIf LCase(Ser) = "rt" Then
            Oto = "tataindicom"
        ElseIf LCase(Ser) = "eb" Then
            Oto = "tneb"
        ElseIf LCase(Ser) = "rl" Then
            Oto = "loop"
        ElseIf LCase(Ser) = "mn" Then
            Oto = "mtnl"
        ElseIf LCase(Ser) = "ac" Or LCase(Ser) = "pc" Then
            Oto = "aircel"
        ElseIf LCase(Ser) = "da" Then
            Oto = "airteldth"
        ElseIf LCase(Ser) = "dd" Then
            Oto = "dishtv"
        ElseIf LCase(Ser) = "dv" Then
            Oto = "videocond2h"
        ElseIf LCase(Ser) = "dr" Then
            Oto = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            ' "ds" gives sundirect here but docomo in OtoMax_Ixdarex.
            Oto = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            ' "dt" gives tatasky here but dishtv in OtoMax_Ixdarex.
            Oto = "tatasky"
        ElseIf LCase(Ser) = "dthairtel" Then
            ' "dthairtel" returns plain "airtel", not the "airteldth" that "da" returns.
            Oto = "airtel"
        ElseIf LCase(Ser) = "edg" Then
            Oto = "dakshingujratvij"
        ElseIf LCase(Ser) = "emg" Then
            Oto = "madhyagujratvij"
        ElseIf LCase(Ser) = "eug" Then
            Oto = "uttargujratvij"
        ElseIf LCase(Ser) = "epg" Then
            Oto = "paschimgujratvij"
        ElseIf LCase(Ser) = "mseb" Then
            Oto = "mseb"
        ElseIf LCase(Ser) = "bpre" Then
            Oto = "relianceenergy"
        ElseIf LCase(Ser) = "bptp" Then
            Oto = "tatapower"
        ElseIf LCase(Ser) = "gspc" Then
            Oto = "gspc"
        ElseIf LCase(Ser) = "gg" Then
            Oto = "gg"
        End If

        ' An unknown code leaves the result as an empty string.
        Return Oto

    End Function

End Class
