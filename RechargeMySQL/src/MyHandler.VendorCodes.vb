' Translates each vendor's short operator codes into a common set of operator names, with one
' function per vendor code scheme and GetService holding the widest set. Each function lowercases
' its input with LCase and then walks an If/ElseIf chain, where the first equal code sets the
' result. Any code not listed, including an empty or Nothing input, matches no branch and returns
' the empty string. The same code can mean different operators in different schemes, so the
' function must match the vendor that sent the code.
Imports System
Imports MySql.Data.MySqlClient
Imports System.Math
Imports agsXMPP
Imports System.IO.Ports
Imports RedCorona
Imports System.Windows.Forms
Imports System.Web
Imports SoltavexGateWay
Imports RedCorona.Web
Imports WebSocket4Net
Imports System.Security.Cryptography
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports Http_Listener
Imports System.Data.SqlClient

Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

#Region "Vendor Code"
    ''' <summary>
    ''' Maps this vendor's two-letter codes. For example, "RA" is lowercased to "ra" and returns
    ''' "airtel", and "TD" returns "docomo". No return type is declared, so callers receive the
    ''' String as Object.
    ''' </summary>
    Public Function OtoMax_Arzoo(ByVal Ser As String)
        Dim ret As String = ""

        If LCase(Ser) = "ra" Then
            ret = "airtel"
        ElseIf LCase(Ser) = "ri" Then
            ret = "idea"
        ElseIf LCase(Ser) = "rv" Then
            ret = "vodafone"
        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Then
            ret = "docomo"
        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Then
            ret = "bsnl"
        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "rg" Then
            ret = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            ret = "reliancejio"
        ElseIf LCase(Ser) = "rl" Then
            ret = "loop"
        ElseIf LCase(Ser) = "mt" Then
            ret = "mts"
        ElseIf LCase(Ser) = "ml" Then
            ret = "mtnl"
        ElseIf LCase(Ser) = "re" Or LCase(Ser) = "te" Then
            ret = "videocon"
        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            ret = "uninor"
        ElseIf LCase(Ser) = "rc" Or LCase(Ser) = "ac" Then
            ret = "aircel"
        ElseIf LCase(Ser) = "rh" Then
            ret = "airteldth"
        ElseIf LCase(Ser) = "dd" Then
            ret = "dishtv"
        ElseIf LCase(Ser) = "dv" Then
            ret = "videocond2h"
        ElseIf LCase(Ser) = "lv" Then
            ' Only the input is lowercased, so this result keeps its capitals. Code that compares
            ' the returned names must allow for the mixed case.
            ret = "VideoconD2HACT"
        ElseIf LCase(Ser) = "db" Then
            ret = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            ret = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            ret = "tatasky"
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Uses its own code table, so shared codes can disagree. Here "ra" returns "reliance" rather
    ''' than "airtel" as in OtoMax_Arzoo, and "td" returns "tatasky" rather than "docomo".
    ''' </summary>
    Public Function ZapRecharge(ByVal Ser As String)
        Dim ret As String = ""

        If LCase(Ser) = "at" Then
            ret = "airtel"
        ElseIf LCase(Ser) = "id" Or LCase(Ser) = "ri" Then
            ret = "idea"
        ElseIf LCase(Ser) = "vf" Then
            ret = "vodafone"
        ElseIf LCase(Ser) = "st" Then
            ret = "docomo"
        ElseIf LCase(Ser) = "bs" Then
            ret = "bsnl"
        ElseIf LCase(Ser) = "ra" Or LCase(Ser) = "rm" Then
            ret = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            ret = "reliancejio"
        ElseIf LCase(Ser) = "mt" Then
            ret = "mts"
        ElseIf LCase(Ser) = "ac" Then
            ret = "aircel"
        ElseIf LCase(Ser) = "ad" Then
            ret = "airteldth"
        ElseIf LCase(Ser) = "dd" Then
            ret = "dishtv"
        ElseIf LCase(Ser) = "vd" Then
            ret = "videocond2h"
        ElseIf LCase(Ser) = "rd" Then
            ret = "reliancebigtv"
        ElseIf LCase(Ser) = "sd" Then
            ret = "sundirect"
        ElseIf LCase(Ser) = "td" Then
            ret = "tatasky"
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Codes here are mostly operator abbreviations of three to five letters, such as "tsky" or
    ''' "bsnlt", plus the two-letter Jio codes. Each match is on the whole string, so "doc" and
    ''' "docs" must both be listed to reach docomo.
    ''' </summary>
    Public Function Patidar(ByVal Ser As String)
        Dim ret As String = ""

        If LCase(Ser) = "air" Then
            ret = "airtel"
        ElseIf LCase(Ser) = "acl" Then
            ret = "aircel"
        ElseIf LCase(Ser) = "bsnlr" Or LCase(Ser) = "bsnlt" Then
            ret = "bsnl"
        ElseIf LCase(Ser) = "doc" Or LCase(Ser) = "docs" Then
            ret = "docomo"
        ElseIf LCase(Ser) = "idea" Then
            ret = "idea"
        ElseIf LCase(Ser) = "mts" Then
            ret = "mts"
        ElseIf LCase(Ser) = "relg" Or LCase(Ser) = "relc" Then
            ret = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            ret = "reliancejio"
        ElseIf LCase(Ser) = "vod" Then
            ret = "vodafone"
        ElseIf LCase(Ser) = "uni" Or LCase(Ser) = "unis" Then
            ret = "uninor"
        ElseIf LCase(Ser) = "atv" Then
            ret = "airteldth"
        ElseIf LCase(Ser) = "dish" Then
            ret = "dishtv"
        ElseIf LCase(Ser) = "d2h" Then
            ret = "videocond2h"
        ElseIf LCase(Ser) = "big" Then
            ret = "reliancebigtv"
        ElseIf LCase(Ser) = "sun" Then
            ret = "sundirect"
        ElseIf LCase(Ser) = "tsky" Then
            ret = "tatasky"
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Uses mainly single letters. Because each comparison covers the whole lowercased string, "a"
    ''' gives airtel and "ai" gives aircel, and the shorter code never captures the longer one.
    ''' </summary>
    Public Function BizTech(ByVal Ser As String)
        Dim ret As String = ""

        If LCase(Ser) = "a" Then
            ret = "airtel"
        ElseIf LCase(Ser) = "ai" Then
            ret = "aircel"
        ElseIf LCase(Ser) = "b" Then
            ret = "bsnl"
        ElseIf LCase(Ser) = "t" Then
            ret = "docomo"
        ElseIf LCase(Ser) = "i" Then
            ret = "idea"
        ElseIf LCase(Ser) = "m" Then
            ret = "mts"
        ElseIf LCase(Ser) = "r" Then
            ret = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            ret = "reliancejio"
        ElseIf LCase(Ser) = "v" Then
            ret = "vodafone"
        ElseIf LCase(Ser) = "u" Then
            ret = "uninor"
        ElseIf LCase(Ser) = "vi" Then
            ret = "videocon"
        ElseIf LCase(Ser) = "ad" Then
            ret = "airteldth"
        ElseIf LCase(Ser) = "dt" Then
            ret = "dishtv"
        ElseIf LCase(Ser) = "vd" Then
            ret = "videocond2h"
        ElseIf LCase(Ser) = "bd" Then
            ret = "reliancebigtv"
        ElseIf LCase(Ser) = "st" Then
            ret = "sundirect"
        ElseIf LCase(Ser) = "ts" Then
            ret = "tatasky"
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Covers the broadest code set. Prefixed variants such as ra, pa and ba all give airtel. It
    ''' also yields names the other functions never return, such as tneb, lic, vodafonejh, ideajh,
    ''' sundirecte107 and dishtvfta.
    ''' </summary>
    Public Function GetService(ByVal Ser As String)
        Dim ret As String = ""
        If LCase(Ser) = "ra" Or LCase(Ser) = "pa" Or LCase(Ser) = "ba" Then
            ret = "airtel"
        ElseIf LCase(Ser) = "rc" Or LCase(Ser) = "pc" Then
            ret = "aircel"
        ElseIf LCase(Ser) = "rl" Then
            ret = "loop"
        ElseIf LCase(Ser) = "ri" Or LCase(Ser) = "pi" Or LCase(Ser) = "bi" Then
            ret = "idea"
        ElseIf LCase(Ser) = "rv" Or LCase(Ser) = "pv" Or LCase(Ser) = "bv" Then
            ret = "vodafone"
        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Or LCase(Ser) = "pd" Then
            ret = "docomo"
        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Or LCase(Ser) = "pb" Or LCase(Ser) = "bb" Then
            ret = "bsnl"
        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "pr" Or LCase(Ser) = "br" Then
            ret = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            ret = "reliancejio"
        ElseIf LCase(Ser) = "re" Or LCase(Ser) = "te" Then
            ret = "videocon"
        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            ret = "uninor"
        ElseIf LCase(Ser) = "rm" Or LCase(Ser) = "tm" Then
            ret = "mtnl"
        ElseIf LCase(Ser) = "mt" Or LCase(Ser) = "pm" Then
            ret = "mts"
        ElseIf LCase(Ser) = "ti" Then
            ret = "tataindicom"
        ElseIf LCase(Ser) = "da" Then
            ret = "airteldth"
        ElseIf LCase(Ser) = "dthairtel" Then
            ret = "airtel"
        ElseIf LCase(Ser) = "dd" Then
            ret = "dishtv"
        ElseIf LCase(Ser) = "dh" Then
            ret = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            ret = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            ret = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            ret = "tatasky"
        ElseIf LCase(Ser) = "eb" Then
            ret = "tneb"
        ElseIf LCase(Ser) = "vjh" Then
            ret = "vodafonejh"
        ElseIf LCase(Ser) = "ijh" Then
            ret = "ideajh"
        ElseIf LCase(Ser) = "es" Then
            ret = "sundirecte107"
        ElseIf LCase(Ser) = "ft" Then
            ret = "dishtvfta"
        ElseIf LCase(Ser) = "lic" Then
            ret = "lic"
        End If
        Return ret
    End Function

#End Region
End Class
