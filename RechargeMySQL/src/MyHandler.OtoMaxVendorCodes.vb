Partial Public Class MyHandler
    Inherits RedCorona.Net.SubstitutingFileReader

    ''' <summary>
    ''' Case-insensitive, exact match with no trimming, so " at" or "at " gives "". The first
    ''' matching branch wins. Nothing or "" matches no branch and gives "". No return type is
    ''' declared, so callers receive the String typed as Object.
    ''' </summary>
    Public Function OtoMax_Calvotor(Ser As String)
        ' "" is the only "unknown code" result, so callers must test for it before using the name.
        Dim returnvalue As String = ""
        ' LCase lets "AT", "At" and "at" all map the same. Every name returned is lower case.
        If LCase(Ser) = "at" Or LCase(Ser) = "pat" Then
            ' VB's Or does not short-circuit, so LCase runs once for every code listed on a
            ' branch. For example, "PAT" lowers to "pat", fails "at", matches "pat" and gives
            ' "airtel".
            returnvalue = "airtel"

        ElseIf LCase(Ser) = "it" Or LCase(Ser) = "pit" Then
            returnvalue = "idea"

        ElseIf LCase(Ser) = "vt" Or LCase(Ser) = "pvt" Then
            returnvalue = "vodafone"

        ElseIf LCase(Ser) = "dt" Or LCase(Ser) = "bd" Or LCase(Ser) = "td" Or LCase(Ser) = "pdt" Then
            ' Here "dt" and "bd" give "docomo". The same strings give "dishtv" and "reliancebigtv"
            ' in OtoMax_JallevikRecharge, and FairDeal maps "dt" to "tatasky". The name therefore
            ' depends on which provider function is called, not on the code alone.
            returnvalue = "docomo"

        ElseIf LCase(Ser) = "bt" Or LCase(Ser) = "br" Or LCase(Ser) = "pbt" Or LCase(Ser) = "pbr" Then
            returnvalue = "bsnl"

        ElseIf LCase(Ser) = "rt" Or LCase(Ser) = "prt" Then
            ' Since the first matching branch wins, "rt" stops here and yields "reliance".
            returnvalue = "reliance"

        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            ' "rj", "tj" and "pj" give "reliancejio" in all four functions in this class. This is
            ' the only group of codes whose result does not depend on the provider.
            returnvalue = "reliancejio"

        ElseIf LCase(Ser) = "lp" Then
            returnvalue = "loop"

        ElseIf LCase(Ser) = "mt" Or LCase(Ser) = "pmt" Then
            returnvalue = "mts"

        ElseIf LCase(Ser) = "rk" Or LCase(Ser) = "tk" Then
            returnvalue = "videocon"

        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            returnvalue = "uninor"

        ElseIf LCase(Ser) = "rt" Then
            returnvalue = "tataindicom"

        ElseIf LCase(Ser) = "ac" Or LCase(Ser) = "pac" Then
            returnvalue = "aircel"

        ElseIf LCase(Ser) = "atv" Then
            ' The DTH codes add a letter to the mobile codes: "atv" versus "at", and "dtv" versus
            ' "dt". Because the match is exact, "atv" never reaches the "at" branch, so the order
            ' of these branches does not matter for them.
            returnvalue = "airteldth"

        ElseIf LCase(Ser) = "dtv" Then
            returnvalue = "dishtv"

        ElseIf LCase(Ser) = "vtv" Then
            returnvalue = "videocond2h"

        ElseIf LCase(Ser) = "btv" Then
            returnvalue = "reliancebigtv"

        ElseIf LCase(Ser) = "stv" Then
            returnvalue = "sundirect"

        ElseIf LCase(Ser) = "ttv" Then
            returnvalue = "tatasky"
        End If
        ' Falls through as "" when no branch matched, including for codes that belong to a
        ' different provider's table.
        Return returnvalue
    End Function

    ''' <summary>
    ''' Same contract as OtoMax_Calvotor: lower-cased exact match, first branch wins, and "" for
    ''' unknown, empty or Nothing.
    ''' </summary>
    Public Function OtoMax_JallevikRecharge(Ser As String)
        Dim returnvalue As String = ""
        ' Codes here are shorter than OtoMax_Calvotor's. A single letter like "a" is a complete
        ' code, and "ab" is a separate exact match, not a prefix test.
        If LCase(Ser) = "a" Or LCase(Ser) = "ab" Then
            returnvalue = "airtel"
        ElseIf LCase(Ser) = "i" Or LCase(Ser) = "ib" Then
            returnvalue = "idea"

        ElseIf LCase(Ser) = "v" Or LCase(Ser) = "vb" Then
            returnvalue = "vodafone"

        ElseIf LCase(Ser) = "ti" Or LCase(Ser) = "td" Or LCase(Ser) = "tb" Or LCase(Ser) = "sd" Then
            ' "td" gives "docomo" here, as it does in OtoMax_Calvotor and OtoMax_Happy. "tb",
            ' however, gives "bsnl" in OtoMax_Happy.
            returnvalue = "docomo"

        ElseIf LCase(Ser) = "b" Or LCase(Ser) = "bb" Or LCase(Ser) = "sb" Then
            returnvalue = "bsnl"
        ElseIf LCase(Ser) = "rg" Or LCase(Ser) = "rc" Or LCase(Ser) = "rb" Then
            ' "rb" gives "reliance" here but "bsnl" in OtoMax_Happy. Callers must pick the
            ' function that matches the provider that sent the code.
            returnvalue = "reliance"

        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            returnvalue = "reliancejio"

        ElseIf LCase(Ser) = "vi" Or LCase(Ser) = "tk" Or LCase(Ser) = "sv" Then
            returnvalue = "videocon"

        ElseIf LCase(Ser) = "u" Or LCase(Ser) = "tu" Or LCase(Ser) = "su" Then
            returnvalue = "uninor"

        ElseIf LCase(Ser) = "vg" Then
            returnvalue = "virgingsm"

        ElseIf LCase(Ser) = "vc" Then
            returnvalue = "virgincdma"

        ElseIf LCase(Ser) = "mt" Then
            returnvalue = "mts"

        ElseIf LCase(Ser) = "ai" Or LCase(Ser) = "cb" Then
            returnvalue = "aircel"

        ElseIf LCase(Ser) = "ad" Then
            returnvalue = "airteldth"

        ElseIf LCase(Ser) = "dt" Then
            ' For this provider "dt" is Dish TV. OtoMax_Calvotor maps the same code to "docomo",
            ' and FairDeal maps it to "tatasky".
            returnvalue = "dishtv"

        ElseIf LCase(Ser) = "vd" Then
            returnvalue = "videocond2h"

        ElseIf LCase(Ser) = "bd" Then
            returnvalue = "reliancebigtv"

        ElseIf LCase(Ser) = "st" Then
            returnvalue = "sundirect"

        ElseIf LCase(Ser) = "ts" Then
            returnvalue = "tatasky"

        End If
        ' Unknown codes, including Nothing, come back as "".
        Return returnvalue
    End Function
    ''' <summary>
    ''' Besides operators, this provider's codes also yield bill-payment types, so callers may get a
    ''' name that is not an operator.
    ''' </summary>
    Public Function OtoMax_FairDeal(Ser As String)
        Dim returnvalue As String = ""
        ' "at" gives "airtel" both here and in OtoMax_Calvotor. "a" is its own exact code, so "at"
        ' does not depend on it.
        If LCase(Ser) = "a" Or LCase(Ser) = "at" Or LCase(Ser) = "al" Or LCase(Ser) = "app" Then
            returnvalue = "airtel"
        ElseIf LCase(Ser) = "i" Or LCase(Ser) = "id" Or LCase(Ser) = "ip" Or LCase(Ser) = "ipp" Then
            returnvalue = "idea"

        ElseIf LCase(Ser) = "v" Or LCase(Ser) = "vf" Or LCase(Ser) = "vpp" Then
            returnvalue = "vodafone"

        ElseIf LCase(Ser) = "d" Or LCase(Ser) = "ds" Or LCase(Ser) = "dpp" Then
            ' "d" matches only the one-letter code. "dd", "dsd" and "dt" go to their own DTH
            ' branches further down, because no prefix matching is done.
            returnvalue = "docomo"

        ElseIf LCase(Ser) = "bt" Or LCase(Ser) = "bs" Or LCase(Ser) = "bpp" Then
            returnvalue = "bsnl"
        ElseIf LCase(Ser) = "rg" Or LCase(Ser) = "rc" Or LCase(Ser) = "rgpp" Then
            returnvalue = "reliance"

        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            returnvalue = "reliancejio"

        ElseIf LCase(Ser) = "vi" Or LCase(Ser) = "vr" Or LCase(Ser) = "vipp" Then
            returnvalue = "videocon"

        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            returnvalue = "uninor"

        ElseIf LCase(Ser) = "ac" Or LCase(Ser) = "acp" Or LCase(Ser) = "acpp" Then
            returnvalue = "aircel"

        ElseIf LCase(Ser) = "ecbpl" Then
            ' This and the next three branches return bill-payment names rather than operators.
            ' They are split by a low or high value suffix that is read only from the code.
            returnvalue = "electricity_bill_payment_low_value"

        ElseIf LCase(Ser) = "ecbph" Then
            returnvalue = "electricity_bill_payment_high_value"

        ElseIf LCase(Ser) = "conl" Then
            returnvalue = "connect_bill_payment_low_value"

        ElseIf LCase(Ser) = "conh" Then
            returnvalue = "connect_bill_payment_high_value"

        ElseIf LCase(Ser) = "da" Or LCase(Ser) = "actda" Then
            ' Each DTH operator accepts both a two-letter "d…" code and an "act…" code. For
            ' example, "da" and "actda" both give "airteldth".
            returnvalue = "airteldth"

        ElseIf LCase(Ser) = "dd" Or LCase(Ser) = "actdd" Then
            returnvalue = "dishtv"

        ElseIf LCase(Ser) = "dv" Or LCase(Ser) = "actdv" Then
            returnvalue = "videocond2h"

        ElseIf LCase(Ser) = "db" Or LCase(Ser) = "actdb" Then
            returnvalue = "reliancebigtv"

        ElseIf LCase(Ser) = "dsd" Or LCase(Ser) = "actsd" Then
            returnvalue = "sundirect"

        ElseIf LCase(Ser) = "dt" Or LCase(Ser) = "actdt" Then
            returnvalue = "tatasky"

        ElseIf LCase(Ser) = "dthairtel" Then
            ' "dthairtel" gives "airtel", the same result as "a". It does not give "airteldth",
            ' which comes only from "da" or "actda".
            returnvalue = "airtel"
        End If
        ' "" is returned when nothing matched. This also covers Nothing, because the summary says
        ' Nothing matches no branch.
        Return returnvalue
    End Function
    ''' <summary>
    ''' Same contract as the functions above. Most codes here differ from the other providers', so
    ''' the lookups cannot be merged into one table.
    ''' </summary>
    Public Function OtoMax_Happy(Ser As String)
        Dim returnvalue As String = ""
        ' Nearly every code for this provider begins with "r". The later "t…", "pj", "ac" and "st"
        ' codes are extra spellings that sit alongside the "r" ones.
        If LCase(Ser) = "ra" Then
            returnvalue = "airtel"
        ElseIf LCase(Ser) = "ri" Then
            returnvalue = "idea"

        ElseIf LCase(Ser) = "rv" Then
            returnvalue = "vodafone"

        ElseIf LCase(Ser) = "rd" Or LCase(Ser) = "td" Then
            returnvalue = "docomo"

        ElseIf LCase(Ser) = "rb" Or LCase(Ser) = "tb" Then
            returnvalue = "bsnl"

        ElseIf LCase(Ser) = "rr" Or LCase(Ser) = "rg" Then
            ' "rg" gives "reliance" here, as it does in JallevikRecharge and FairDeal. "rr" is a
            ' spelling used only by this provider.
            returnvalue = "reliance"

        ElseIf LCase(Ser) = "rj" Or LCase(Ser) = "tj" Or LCase(Ser) = "pj" Then
            returnvalue = "reliancejio"

        ElseIf LCase(Ser) = "lp" Then
            returnvalue = "loop"

        ElseIf LCase(Ser) = "rm" Then
            returnvalue = "mts"

        ElseIf LCase(Ser) = "rk" Or LCase(Ser) = "tk" Then
            returnvalue = "videocon"

        ElseIf LCase(Ser) = "ru" Or LCase(Ser) = "tu" Then
            returnvalue = "uninor"

        ElseIf LCase(Ser) = "rc" Or LCase(Ser) = "ac" Then
            ' "rc" gives "aircel" here, while JallevikRecharge and FairDeal map "rc" to
            ' "reliance". "ac" gives "aircel" as it does in OtoMax_Calvotor and FairDeal.
            returnvalue = "aircel"

        ElseIf LCase(Ser) = "rh" Then
            returnvalue = "airteldth"

        ElseIf LCase(Ser) = "rz" Then
            returnvalue = "dishtv"

        ElseIf LCase(Ser) = "ro" Then
            returnvalue = "videocond2h"

        ElseIf LCase(Ser) = "rn" Then
            returnvalue = "reliancebigtv"

        ElseIf LCase(Ser) = "st" Then
            ' "st" is the only DTH code here without the "r" prefix. JallevikRecharge maps it to
            ' "sundirect" as well.
            returnvalue = "sundirect"

        ElseIf LCase(Ser) = "ry" Then
            returnvalue = "tatasky"


        End If
        ' As in the other lookups, the String goes out typed as Object, and "" marks a code this
        ' provider does not define.
        Return returnvalue
    End Function
End Class
