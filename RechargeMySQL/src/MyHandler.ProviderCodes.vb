Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    ''' <summary>
    ''' Each method maps one provider's operator code to this service's operator name. The method
    ''' has no declared return type, so callers get an Object that holds a String.
    ''' </summary>
    Public Function KRac(ByVal Ser As String)
        ' Name holds the result. It is set at most once, by the first branch whose test matches,
        ' and keeps its empty start value when none does. A Nothing argument equals none of the
        ' codes, so it also yields "".
        Dim Name As String = ""
        ' The input is lower-cased before every test, so "AR", "Ar" and "ar" all match. The whole
        ' code has to match, not just a prefix.
        If LCase(Ser) = "ar" Then
            ' Every name this method returns is lower-case, so callers comparing against its
            ' result can rely on that casing.
            Name = "airtel"
        ElseIf LCase(Ser) = "ac" Then
            Name = "aircel"
        ElseIf LCase(Ser) = "ir" Then
            Name = "idea"
        ElseIf LCase(Ser) = "vr" Then
            Name = "vodafone"
        ElseIf LCase(Ser) = "tt" Or LCase(Ser) = "tr" Then
            ' Two codes lead to docomo. Or evaluates both comparisons rather than stopping at the
            ' first true one; this only costs an extra LCase call, since neither side has side
            ' effects.
            Name = "docomo"
        ElseIf LCase(Ser) = "bt" Or LCase(Ser) = "br" Then
            Name = "bsnl"
        ElseIf LCase(Ser) = "gr" Or LCase(Ser) = "rr" Then
            Name = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            ' The same three codes, rj, tj and pj, map to reliancejio in EPay and OtoMax_Aircom as
            ' well, so this branch is one of the few that agree across the string tables.
            Name = "reliancejio"
        ElseIf LCase(Ser) = "mt" Then
            Name = "mts"
        ElseIf LCase(Ser) = "re" Or LCase(Ser) = "te" Then
            Name = "videocon"
        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            Name = "uninor"
        ElseIf LCase(Ser) = "ml" Then
            Name = "mtnl"
        ElseIf LCase(Ser) = "rh" Then
            ' From here on the codes name TV services. Their names carry a suffix such as dth or
            ' d2h, so airteldth stays distinct from airtel, and videocond2h from videocon, for
            ' whatever consumes the returned name.
            Name = "airteldth"
        ElseIf LCase(Ser) = "dd" Then
            Name = "dishtv"
        ElseIf LCase(Ser) = "dv" Then
            Name = "videocond2h"
        ElseIf LCase(Ser) = "db" Then
            Name = "reliancebigtv"
        ElseIf LCase(Ser) = "ds" Then
            Name = "sundirect"
        ElseIf LCase(Ser) = "dt" Then
            ' "dt" reaches tatasky here, while EPay maps the same code to dishtv and OtoMax_Aircom
            ' maps it to docomo.
            Name = "tatasky"
        End If
        ' Any code not listed returns an empty string, so callers have to treat "" as an unknown
        ' operator.
        Return Name
    End Function
    ''' <summary>
    ''' The same code means different things in different providers. "ar" is airtel in KRac but
    ''' aircel here, and "dt" is dishtv here but tatasky in KRac. Each code has to go through its
    ''' own provider's method.
    ''' </summary>
    Public Function EPay(ByVal Ser As String)
        ' As in KRac, the result starts empty and only a full, case-insensitive match replaces it.
        ' For example, "AT" lower-cases to "at" and returns airtel, while "a" or "atx" return "".
        Dim Name As String = ""
        If LCase(Ser) = "at" Then
            Name = "airtel"
        ElseIf LCase(Ser) = "ar" Then
            Name = "aircel"
        ElseIf LCase(Ser) = "lp" Then
            Name = "loop"
        ElseIf LCase(Ser) = "id" Then
            Name = "idea"
        ElseIf LCase(Ser) = "vd" Then
            Name = "vodafone"
        ElseIf LCase(Ser) = "dc" Or LCase(Ser) = "dcs" Then
            ' Three-letter variants are listed beside the two-letter ones because the test is
            ' whole-string equality: "dcs" would never satisfy the "dc" test.
            Name = "docomo"
        ElseIf LCase(Ser) = "bs" Or LCase(Ser) = "bsr" Then
            Name = "bsnl"
        ElseIf LCase(Ser) = "rc" Or LCase(Ser) = "rg" Then
            Name = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            Name = "reliancejio"
        ElseIf LCase(Ser) = "vn" Or LCase(Ser) = "vns" Then
            Name = "videocon"
        ElseIf LCase(Ser) = "un" Or LCase(Ser) = "uns" Then
            Name = "uninor"
        ElseIf LCase(Ser) = "mn" Then
            Name = "mtnl"
        ElseIf LCase(Ser) = "mt" Then
            Name = "mts"
        ElseIf LCase(Ser) = "ad" Then
            Name = "airteldth"
        ElseIf LCase(Ser) = "dt" Then
            Name = "dishtv"
        ElseIf LCase(Ser) = "vt" Then
            Name = "videocond2h"
        ElseIf LCase(Ser) = "bt" Then
            Name = "reliancebigtv"
        ElseIf LCase(Ser) = "sd" Then
            Name = "sundirect"
        ElseIf LCase(Ser) = "ts" Then
            Name = "tatasky"
        ElseIf LCase(Ser) = "eb" Then
            ' The last two codes map to kseb and lic, so a non-empty result from this table does
            ' not always name a mobile or TV operator.
            Name = "kseb"
        ElseIf LCase(Ser) = "lic" Then
            Name = "lic"
        End If
        Return Name
    End Function
    ''' <summary>
    ''' This method takes numeric codes. Numbers with no branch (17 to 19, 26 to 40, 44 to 49, 51,
    ''' and anything above 69) return "".
    ''' </summary>
    Public Function JpFormat(ByVal Ser As Integer)
        Dim Name As String = ""
        ' Ser is an Integer, so no case folding is needed. Zero and negative numbers match nothing
        ' and return "".
        If Ser = 1 Then
            Name = "aircel"
        ElseIf Ser = 2 Then
            Name = "airtel"
        ElseIf Ser = 3 Then
            Name = "bsnl"
        ElseIf Ser = 4 Then
            Name = "docomo"
        ElseIf Ser = 5 Then
            Name = "idea"
        ElseIf Ser = 6 Then
            Name = "loop"
        ElseIf Ser = 7 Then
            Name = "mtnl"
        ElseIf Ser = 8 Then
            Name = "mts"
        ElseIf Ser = 9 Then
            Name = "reliance"
        ElseIf Ser = 10 Then
            Name = "uninor"
        ElseIf Ser = 11 Then
            Name = "videocon"
        ElseIf Ser = 12 Then
            Name = "vodafone"
        ElseIf Ser = 13 Then
            ' Codes 13 to 16 repeat operators already given by 3, 4, 11 and 10, so two codes can
            ' yield the same name; both 3 and 13 return bsnl.
            Name = "bsnl"
        ElseIf Ser = 14 Then
            Name = "docomo"
        ElseIf Ser = 15 Then
            Name = "videocon"
        ElseIf Ser = 16 Then
            Name = "uninor"
        ElseIf Ser = 20 Then
            Name = "airteldth"
        ElseIf Ser = 21 Then
            Name = "dishtv"
        ElseIf Ser = 22 Then
            Name = "reliancebigtv"
        ElseIf Ser = 23 Then
            Name = "sundirect"
        ElseIf Ser = 24 Then
            Name = "tatasky"
        ElseIf Ser = 25 Then
            Name = "videocond2h"
        ElseIf Ser = 61 Then
            ' Codes 61 to 69 repeat mobile operators once more: 61 returns aircel, just as 1 does.
            Name = "aircel"
        ElseIf Ser = 62 Then
            Name = "airtel"
        ElseIf Ser = 63 Then
            Name = "bsnl"
        ElseIf Ser = 64 Then
            Name = "docomo"
        ElseIf Ser = 65 Then
            Name = "idea"
        ElseIf Ser = 66 Then
            Name = "reliance"
        ElseIf Ser = 67 Then
            Name = "vodafone"
        ElseIf Ser = 68 Then
            Name = "uninor"
        ElseIf Ser = 69 Then
            Name = "videocon"
            'for other
        ElseIf Ser = 41 Then
            ' The range 41 to 60 covers electricity boards and banks rather than mobile or TV
            ' operators.
            Name = "wbsedcl"
        ElseIf Ser = 42 Then
            ' Each test is an exact equality on one value, so placing 41 to 60 after 69 in the
            ' chain changes no result; 42 gives cesce whatever order the branches are in.
            Name = "cesce"
        ElseIf Ser = 43 Then
            Name = "apdcl"
        ElseIf Ser = 50 Then
            Name = "sbi"
        ElseIf Ser = 52 Then
            Name = "axis"
        ElseIf Ser = 53 Then
            Name = "unitedbank"
        ElseIf Ser = 54 Then
            Name = "centralbank"
        ElseIf Ser = 55 Then
            Name = "uco"
        ElseIf Ser = 56 Then
            Name = "allahabad"
        ElseIf Ser = 57 Then
            Name = "union"
        ElseIf Ser = 58 Then
            Name = "icici"
        ElseIf Ser = 59 Then
            Name = "idbi"
        ElseIf Ser = 60 Then
            Name = "hdfc"
        End If
        Return Name
    End Function
    ''' <summary>
    ''' Codes 1 to 25 match JpFormat. From 26 upward the two tables differ: 26 to 31 map to
    ''' operators here, while JpFormat returns "" for those numbers.
    ''' </summary>
    Public Function IkCommunication(ByVal Ser As Integer)
        ' As in JpFormat, Ser is compared by exact integer equality, and a value that no branch
        ' names leaves Name empty.
        Dim Name As String = ""
        If Ser = 1 Then
            Name = "aircel"
        ElseIf Ser = 2 Then
            Name = "airtel"
        ElseIf Ser = 3 Then
            Name = "bsnl"
        ElseIf Ser = 4 Then
            Name = "docomo"
        ElseIf Ser = 5 Then
            Name = "idea"
        ElseIf Ser = 6 Then
            Name = "loop"
        ElseIf Ser = 7 Then
            Name = "mtnl"
        ElseIf Ser = 8 Then
            Name = "mts"
        ElseIf Ser = 9 Then
            Name = "reliance"
        ElseIf Ser = 10 Then
            Name = "uninor"
        ElseIf Ser = 11 Then
            Name = "videocon"
        ElseIf Ser = 12 Then
            Name = "vodafone"
        ElseIf Ser = 13 Then
            Name = "bsnl"
        ElseIf Ser = 14 Then
            Name = "docomo"
        ElseIf Ser = 15 Then
            Name = "videocon"
        ElseIf Ser = 16 Then
            Name = "uninor"
        ElseIf Ser = 20 Then
            Name = "airteldth"
        ElseIf Ser = 21 Then
            Name = "dishtv"
        ElseIf Ser = 22 Then
            Name = "reliancebigtv"
        ElseIf Ser = 23 Then
            Name = "sundirect"
        ElseIf Ser = 24 Then
            Name = "tatasky"
        ElseIf Ser = 25 Then
            Name = "videocond2h"
        ElseIf Ser = 26 Then
            ' Codes 26 to 31 reuse six mobile operators that lower codes already reach: 26 returns
            ' aircel like 1, and 29 returns idea like 5.
            Name = "aircel"
        ElseIf Ser = 27 Then
            Name = "airtel"
        ElseIf Ser = 28 Then
            Name = "bsnl"
        ElseIf Ser = 29 Then
            Name = "idea"
        ElseIf Ser = 30 Then
            Name = "reliance"
        ElseIf Ser = 31 Then
            Name = "vodafone"
        End If
        ' Anything above 31, and the gap from 17 to 19, falls through to the empty Name.
        Return Name
    End Function
    ''' <summary>
    ''' Only 1, 2 and 3 are known here; every other number returns "".
    ''' </summary>
    Public Function SingaporeFormat(ByVal Ser As Integer)
        Dim Name As String = ""
        ' This table maps to a different set of operators from the other methods, so the same
        ' number gives unrelated results by method: 1 is singtel here but aircel in JpFormat and
        ' IkCommunication.
        If Ser = 1 Then
            Name = "singtel"
        ElseIf Ser = 2 Then
            Name = "starhub"
        ElseIf Ser = 3 Then
            Name = "m1"
        End If
        Return Name
    End Function
    ''' <summary>
    ''' In this provider's codes "dt" means docomo, not dishtv or tatasky as in the other string
    ''' tables.
    ''' </summary>
    Public Function OtoMax_Aircom(ByVal Ser As String)
        ' Lower-casing happens in every test, as in the other string tables, so "AT" and "at" both
        ' return airtel.
        Dim Name As String = ""
        If LCase(Ser) = "at" Then
            Name = "airtel"
        ElseIf LCase(Ser) = "ac" Then
            Name = "aircel"
        ElseIf LCase(Ser) = "id" Then
            Name = "idea"
        ElseIf LCase(Ser) = "vf" Then
            Name = "vodafone"
        ElseIf LCase(Ser) = "dt" Or LCase(Ser) = "ds" Then
            ' Pairs of codes per operator are common here. "ds" also gives docomo, although the
            ' same "ds" returns sundirect in KRac.
            Name = "docomo"
        ElseIf LCase(Ser) = "bt" Or LCase(Ser) = "bs" Then
            ' "bt" returns bsnl here but reliancebigtv in EPay and docomo in KRac, another code
            ' whose meaning depends on the method it is sent to.
            Name = "bsnl"
        ElseIf LCase(Ser) = "rg" Then
            Name = "reliance"
        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            Name = "reliancejio"
        ElseIf LCase(Ser) = "lp" Then
            Name = "loop"
        ElseIf LCase(Ser) = "ms" Then
            Name = "mts"
        ElseIf LCase(Ser) = "rk" Or LCase(Ser) = "vs" Then
            Name = "videocon"
        ElseIf LCase(Ser) = "un" Or LCase(Ser) = "us" Then
            Name = "uninor"
        ElseIf LCase(Ser) = "lm" Then
            Name = "loop"
        ElseIf LCase(Ser) = "mn" Then
            Name = "mtnl"
        ElseIf LCase(Ser) = "ap" Then
            ' Codes ending in p, such as ap, dp, ip, rp, vp, bp and cp, map to the same operators
            ' as the earlier codes for those operators, so airtel is reached by both "at" and
            ' "ap".
            Name = "airtel"
        ElseIf LCase(Ser) = "dp" Then
            Name = "docomo"
        ElseIf LCase(Ser) = "ip" Then
            Name = "idea"
        ElseIf LCase(Ser) = "mn" Then
            Name = "mtnl"
        ElseIf LCase(Ser) = "lp" Then
            Name = "loop"
        ElseIf LCase(Ser) = "rp" Then
            Name = "reliance"
        ElseIf LCase(Ser) = "vp" Then
            Name = "vodafone"
        ElseIf LCase(Ser) = "bp" Then
            Name = "bsnl"
        ElseIf LCase(Ser) = "cp" Then
            Name = "aircel"
        ElseIf LCase(Ser) = "ad" Then
            ' The TV section uses its own codes. "vd" returns videocond2h here, while EPay maps
            ' "vd" to vodafone.
            Name = "airteldth"
        ElseIf LCase(Ser) = "dh" Then
            Name = "dishtv"
        ElseIf LCase(Ser) = "vd" Then
            Name = "videocond2h"
        ElseIf LCase(Ser) = "bg" Then
            Name = "reliancebigtv"
        ElseIf LCase(Ser) = "st" Then
            Name = "sundirect"
        ElseIf LCase(Ser) = "ts" Then
            Name = "tatasky"
        End If
        ' Only one branch can run, chosen by the first equal test from the top, and any code not
        ' listed returns "".
        Return Name
    End Function
End Class
