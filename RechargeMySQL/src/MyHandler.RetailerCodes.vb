Imports MySql.Data.MySqlClient
Imports System
Imports System.Web

Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    ''' <summary>
    ''' Maps a retailer operator code to the internal operator name by exact, case-insensitive
    ''' match, with no trimming, so " ra" returns "". Unknown or missing codes also return "". There
    ''' is no As clause, so callers receive an Object that holds a String.
    ''' </summary>
    Public Function GetService1(ByVal Ser As String)
        ' Service starts empty and at most one branch sets it, so the empty string is what comes
        ' back whenever no branch matches.
        Dim Service As String = ""
        ' Or does not short-circuit, so both sides are lowercased and compared even when the first
        ' already matched. The chain is tested top to bottom and the first true branch wins. Most
        ' codes pair a prefix letter with an operator letter: "PA" lowercases to "pa" and gives
        ' "airtel", just like "ra".
        If LCase(Ser) = "ra" Or LCase(Ser) = "pa" Then
            Service = "airtel"
        ElseIf LCase(Ser) = "rc" Or LCase(Ser) = "pc" Then
            Service = "aircel"
        ElseIf LCase(Ser) = "rl" Then
            Service = "loop"
        ElseIf LCase(Ser) = "ri" Or LCase(Ser) = "pi" Then
            Service = "idea"
        ElseIf LCase(Ser) = "rv" Or LCase(Ser) = "pv" Then
            Service = "vodafone"
        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Or LCase(Ser) = "pd" Then
            ' Docomo accepts three prefixes, r, t and p, so "TD" lowercases to "td" and gives
            ' "docomo".
            Service = "docomo"
        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Or LCase(Ser) = "pb" Then
            Service = "bsnl"
        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "pr" Then
            Service = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            ' "rj" gives reliancejio and not reliance because the whole string is compared, not a
            ' prefix.
            Service = "reliancejio"
        ElseIf LCase(Ser) = "re" Or LCase(Ser) = "te" Then
            Service = "videocon"
        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            Service = "uninor"
        ElseIf LCase(Ser) = "rm" Or LCase(Ser) = "pm" Then
            Service = "mts"
        ElseIf LCase(Ser) = "ti" Then
            Service = "tataindicom"
        ElseIf LCase(Ser) = "da" Then
            ' "da" returns the DTH name "airteldth", unlike the branch that follows.
            Service = "airteldth"
        ElseIf LCase(Ser) = "dthairtel" Then
            ' "dthairtel" returns the mobile name "airtel", not "airteldth", so the two Airtel DTH
            ' codes lead to different operator names.
            Service = "airtel"
        ElseIf LCase(Ser) = "dd" Then
            Service = "dishtv"
        ElseIf LCase(Ser) = "dv" Then
            Service = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            Service = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            Service = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            Service = "tatasky"
        ElseIf LCase(Ser) = "eb" Then
            Service = "tneb"
        ElseIf LCase(Ser) = "vjh" Then
            Service = "vodafonejh"
        ElseIf LCase(Ser) = "ijh" Then   'Idea Jharkhand
            ' The Jharkhand codes are three letters and are compared whole, so "ij" or "vj" gives
            ' "".
            Service = "ideajh"
        ElseIf LCase(Ser) = "es" Then
            ' "es" gives a name separate from "sundirect", which "ds" returns.
            Service = "sundirecte107"
        ElseIf LCase(Ser) = "ft" Then
            Service = "dishtvfta"
        End If
        ' The value returned is the lowercase name written in the matching branch, never the input
        ' code, so the case of the input never reaches callers.
        Return Service
    End Function

    ''' <summary>
    ''' Elvalia table. Videocon, uninor and mts use vt/vr, ut/ur and mt/pm, so "re", "te", "ru",
    ''' "tu" and "rm" give "" here. This table adds mtnl and virgin, and uses "dh" rather than "dv"
    ''' for videocond2h.
    ''' </summary>
    Public Function GeneralFormatElvalia(ByVal Ser As String)
        ' Service starts empty, as in GetService1, so unmatched codes come back as "".
        Dim Service As String = ""
        If LCase(Ser) = "ra" Or LCase(Ser) = "pa" Then
            Service = "airtel"
        ElseIf LCase(Ser) = "rc" Or LCase(Ser) = "pc" Then
            Service = "aircel"
        ElseIf LCase(Ser) = "rl" Then
            Service = "loop"
        ElseIf LCase(Ser) = "ri" Or LCase(Ser) = "pi" Then
            Service = "idea"
        ElseIf LCase(Ser) = "rv" Or LCase(Ser) = "pv" Then
            Service = "vodafone"
        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Or LCase(Ser) = "pd" Then
            Service = "docomo"
        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Or LCase(Ser) = "pb" Then
            Service = "bsnl"
        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "pr" Then
            Service = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            Service = "reliancejio"
        ElseIf LCase(Ser) = "vt" Or LCase(Ser) = "vr" Then
            ' "vt" and "vr" are tested before the virgin codes "vg" and "vc". All four are
            ' distinct whole strings, so their order does not change which name is returned.
            Service = "videocon"
        ElseIf LCase(Ser) = "ut" Or LCase(Ser) = "ur" Then
            Service = "uninor"
        ElseIf LCase(Ser) = "ml" Or LCase(Ser) = "mr" Then
            ' "ml" and "mr" give "mtnl", while "mt" in the next branch gives "mts", so one letter
            ' decides between the two operators.
            Service = "mtnl"
        ElseIf LCase(Ser) = "mt" Or LCase(Ser) = "pm" Then
            Service = "mts"
        ElseIf LCase(Ser) = "ti" Then
            ' "ti" still maps to tataindicom here, as it does in GetService1.
            Service = "tataindicom"
        ElseIf LCase(Ser) = "vg" Or LCase(Ser) = "vc" Then
            Service = "virgin"
        ElseIf LCase(Ser) = "da" Then
            Service = "airteldth"
        ElseIf LCase(Ser) = "dthairtel" Then
            Service = "airtel"
        ElseIf LCase(Ser) = "dd" Then
            Service = "dishtv"
        ElseIf LCase(Ser) = "dh" Then
            ' Passing "dv" here gives "", because this table expects "dh" for the same operator.
            Service = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            Service = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            Service = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            Service = "tatasky"
        ElseIf LCase(Ser) = "eb" Then
            Service = "tneb"
        ElseIf LCase(Ser) = "es" Then
            Service = "sundirecte107"
        ElseIf LCase(Ser) = "ft" Then
            Service = "dishtvfta"
        End If
        ' There are no "vjh" or "ijh" branches, so the Jharkhand codes return "" from this table.
        Return Service
    End Function

    ''' <summary>
    ''' BrileZa table. It follows GetService1 for most codes but adds mtnl through rm/tm and mts
    ''' through mt/pm. It uses "dh" for videocond2h and has no tataindicom, vjh, ijh, es or ft
    ''' entries, so those give "".
    ''' </summary>
    Public Function BrileZa(ByVal Ser As String)
        ' Service starts empty, so any code not listed below returns "".
        Dim Service As String = ""
        If LCase(Ser) = "ra" Or LCase(Ser) = "pa" Then
            Service = "airtel"
        ElseIf LCase(Ser) = "rc" Or LCase(Ser) = "pc" Then
            Service = "aircel"
        ElseIf LCase(Ser) = "rl" Then
            Service = "loop"
        ElseIf LCase(Ser) = "ri" Or LCase(Ser) = "pi" Then
            Service = "idea"
        ElseIf LCase(Ser) = "rv" Or LCase(Ser) = "pv" Then
            Service = "vodafone"
        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Or LCase(Ser) = "pd" Then
            Service = "docomo"
        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Or LCase(Ser) = "pb" Then
            Service = "bsnl"
        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "pr" Then
            Service = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            Service = "reliancejio"
        ElseIf LCase(Ser) = "re" Or LCase(Ser) = "te" Then
            Service = "videocon"
        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            Service = "uninor"
        ElseIf LCase(Ser) = "rm" Or LCase(Ser) = "tm" Then
            ' "rm" gives mtnl here but mts in GetService1. The same retailer code therefore yields
            ' a different operator depending on which table the caller picks.
            Service = "mtnl"
        ElseIf LCase(Ser) = "mt" Or LCase(Ser) = "pm" Then
            ' "pm" gives mts here, the same result as in GetService1 and GeneralFormatElvalia.
            Service = "mts"
        ElseIf LCase(Ser) = "da" Then
            Service = "airteldth"
        ElseIf LCase(Ser) = "dthairtel" Then
            Service = "airtel"
        ElseIf LCase(Ser) = "dd" Then
            Service = "dishtv"
        ElseIf LCase(Ser) = "dh" Then
            Service = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            Service = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            Service = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            Service = "tatasky"
        ElseIf LCase(Ser) = "eb" Then
            Service = "tneb"
        End If
        ' A "ti" code falls through every branch here and returns "".
        Return Service
    End Function
    ''' <summary>
    ''' Telsario table. Codes are mostly single letters, and matching is on the whole string, so "r"
    ''' (reliance) and "rj" (reliancejio) never collide. Here "pm" gives mtnl while "m" gives mts.
    ''' There are no electricity codes.
    ''' </summary>
    Public Function Telsario(ByVal Ser As String)
        ' Service starts empty, so unmatched codes return "".
        Dim Service As String = ""
        ' Single letters such as "a" are compared as whole strings, so "ab" does not match "a" and
        ' returns "".
        If LCase(Ser) = "a" Or LCase(Ser) = "pa" Then
            Service = "airtel"
        ElseIf LCase(Ser) = "c" Or LCase(Ser) = "pc" Then
            Service = "aircel"
        ElseIf LCase(Ser) = "lp" Then
            Service = "loop"
        ElseIf LCase(Ser) = "i" Or LCase(Ser) = "pi" Then
            Service = "idea"
        ElseIf LCase(Ser) = "v" Or LCase(Ser) = "pv" Then
            Service = "vodafone"
        ElseIf LCase(Ser) = "t" Or LCase(Ser) = "st" Or LCase(Ser) = "pt" Then
            ' Docomo uses "t", "st" and "pt" here. "td" and "pd", which GetService1 accepts, give
            ' "" from this table.
            Service = "docomo"
        ElseIf LCase(Ser) = "b" Or LCase(Ser) = "sb" Or LCase(Ser) = "pb" Then
            Service = "bsnl"
        ElseIf LCase(Ser) = "r" Or LCase(Ser) = "rg" Or LCase(Ser) = "pr" Then
            ' "rg" is an extra reliance code here, alongside "r" and "pr".
            Service = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            Service = "reliancejio"
        ElseIf LCase(Ser) = "e" Or LCase(Ser) = "pe" Then
            Service = "videocon"
        ElseIf LCase(Ser) = "u" Or LCase(Ser) = "su" Or LCase(Ser) = "pu" Then
            ' Uninor takes the bare letter "u" or the "s" and "p" prefixes.
            Service = "uninor"
        ElseIf LCase(Ser) = "mn" Or LCase(Ser) = "pm" Then
            ' "mn" gives mtnl here, where GeneralFormatElvalia uses "ml" and "mr" for the same
            ' name.
            Service = "mtnl"
        ElseIf LCase(Ser) = "m" Then
            Service = "mts"
        ElseIf LCase(Ser) = "rh" Then
            ' In this table the Airtel DTH code is "rh"; "da" and "dthairtel" give "".
            Service = "airteldth"
        ElseIf LCase(Ser) = "dd" Then
            Service = "dishtv"
        ElseIf LCase(Ser) = "dv" Then
            ' "dv" matches here, as in GetService1, while GeneralFormatElvalia and BrileZa expect
            ' "dh".
            Service = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            Service = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            Service = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            Service = "tatasky"
        End If
        ' Codes such as "ra", "rc" or "ri" from the other tables are not listed here, so they
        ' return "".
        Return Service
    End Function

End Class
