' Reprices a Refund or Recharge amount and posts it to a balance. The amount is changed by a
' surplus or extra-commission value found by walking up a user's ancestor chain in the shared
' MainModule dictionaries. Data flows from the RechargeTable service lookup, through
' SurPlusDictionary and ExtraCommDictionary (keyed "user+service+sertype"), and through
' ModifyUserDictionary (parent, type, accounting flag), into DebitWithBalance or
' CreditWithBalance. The surplus walk runs first, and the extra-commission walk runs only when no
' surplus level was active. The shared flags CrCrossCheck and DrCrossCheck let the first posting
' in each direction skip the duplicate check, while later postings ask CheckRefundInDebit or
' CheckRefundInCredit first while the flag stays True.
Imports MySql.Data.MySqlClient

Partial Public Class frmFunction
    Inherits Form

    ''' <summary>
    ''' Amount is passed ByVal, so any surplus or commission value that replaces it is used only for
    ''' the posting below and the caller's value is unchanged. RechargeID selects the RechargeTable
    ''' row and is also passed to the duplicate checks.
    ''' </summary>
    Public Sub CreditDebitWithBalance(ByVal CrDR As String, ByVal UserName As String, ByVal CreditDebitType As String, ByVal CreditDebitfromUser As String, ByVal Amount As Decimal, ByVal Remark As String, ByVal RechargeID As Integer)
        Try
            ' Stays False unless the Refund/Recharge branch finds UserName in ModifyUserDictionary
            ' with DoAccountingg true. With False nothing is posted, so any other CreditDebitType
            ' leaves the balance untouched.
            Dim CreditDebitWithBalanceAccounting As Boolean
            Dim TmpUser As String = ""
            Dim TmpStr As String = ""
            Dim TmpParent As String = ""
            Dim TmpParent1 As String
            Dim TmpParent2 As String = ""
            Dim TmpParent3 As String = ""
            Dim TmpAct As String = ""
            Dim PanelID As String = ""

            ' mnewProcCommision marks that some level of the current walk was active and stops
            ' further climbing. mnewExtraComn is set only by the surplus walk and, once True,
            ' suppresses the extra-commission walk.
            Dim mnewProcCommision As Boolean = False
            Dim mnewExtraComn As Boolean = False

            If (CreditDebitType = "Refund") Or (CreditDebitType = "Recharge") Then

                ' Declared as String but compared with 0 and assigned to the Decimal Amount, so
                ' these steps rely on implicit conversions, as do the late-bound MRow members
                ' below.
                Dim TempSurPlus As String = 0
                Dim TmpServiceName As String = ""
                Dim TmpServiceType As String = ""

                Try
                    Using conn As New MySqlConnection(ConStr)
                        ' Service and SerType are lowercased because they form the middle parts of
                        ' dictionary keys. If no row matches or the query fails, both stay empty
                        ' and the keys become "user++".
                        Using cmd As New MySqlCommand("Select Service,SerType from RechargeTable where AutoNo=@AutoNo ", conn)
                            cmd.Parameters.AddWithValue("@AutoNo", RechargeID)
                            conn.Open()
                            Using reader As MySqlDataReader = cmd.ExecuteReader

                                If reader.Read Then
                                    TmpServiceName = LCase(reader("Service"))
                                    TmpServiceType = LCase(reader("SerType"))
                                End If
                            End Using
                        End Using
                    End Using
                Catch ex As Exception
                    ' A failed lookup is logged and the method continues with empty service names.
                    ' Each insert goes at position 0, so the separator ends up above its message
                    ' and the newest entries come first.
                    ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & "Error While getting Service and ServiceType in CreditDebitWithBalance :" & ex.Message & ex.StackTrace & vbNewLine)
                    ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                End Try
                ' DMTF remarks take their value straight from DMT_GetSurPlus, with no ancestor
                ' walk and no extra-commission step.
                If Remark.Contains("DMTF") Then


                    TempSurPlus = DMT_GetSurPlus(UserName, TmpServiceName, TmpServiceType, Amount)
                    ' An empty or zero result keeps the original Amount. OrElse tests the empty
                    ' string first, so an empty result never reaches the numeric comparison.
                    If TempSurPlus = "" OrElse TempSurPlus = 0 Then
                        Amount = Amount
                    Else
                        Amount = TempSurPlus
                    End If
                    ' Here the user's type and parent are read only to set the accounting flag
                    ' that decides whether anything is posted.
                    If MainModule.ModifyUserDictionary.ContainsKey(UserName) Then

                        Dim MRow As Object = MainModule.ModifyUserDictionary(UserName)
                        TmpParent = MRow.Parentt
                        TmpStr = MRow.TypeNamee
                        CreditDebitWithBalanceAccounting = Convert.ToBoolean(MRow.DoAccountingg)

                    End If
                Else

                    Dim ExtraCharge As Integer


                    Dim TmpCnt As Integer
                    ' Keys join user, lowercased service and service type with "+", for example
                    ' "u1+svc+prepaid". The user's own Activee goes into TmpAct and decides the
                    ' first level of the User surplus walk.
                    If MainModule.SurPlusDictionary.ContainsKey(UserName & "+" & TmpServiceName & "+" & TmpServiceType) Then
                        Dim MRow As Object = MainModule.SurPlusDictionary(UserName & "+" & TmpServiceName & "+" & TmpServiceType)
                        TmpCnt = MRow.Cntt
                        TmpAct = MRow.Activee

                    End If
                    ' The user's own ExtraCommDictionary Activee is kept in PanelID, which the
                    ' extra-commission walk tests for a User's own level.
                    If MainModule.ExtraCommDictionary.ContainsKey(UserName & "+" & TmpServiceName & "+" & TmpServiceType) Then
                        Dim MRow As Object = MainModule.ExtraCommDictionary(UserName & "+" & TmpServiceName & "+" & TmpServiceType)
                        ExtraCharge = MRow.Cntt
                        PanelID = MRow.Activee

                    End If

                    If MainModule.ModifyUserDictionary.ContainsKey(UserName) Then

                        Dim MRow As Object = MainModule.ModifyUserDictionary(UserName)
                        TmpParent = MRow.Parentt
                        TmpStr = MRow.TypeNamee
                        CreditDebitWithBalanceAccounting = Convert.ToBoolean(MRow.DoAccountingg)

                    End If
                    ' An empty SurPlusDictionary skips the surplus walk, and so does a TypeNamee
                    ' other than "User" or "Dealer". In either case TempSurPlus stays 0.
                    If MainModule.SurPlusDictionary.Count > 0 Then
                        'CreditType Is User

                        If ((TmpStr = "User")) Then
                            ' A User is checked on up to four levels: itself, its parent, the
                            ' parent's parent and one level higher. Each level is tried only when
                            ' no lower level was active. A level whose entry exists but is not
                            ' "True" resets TempSurPlus to 0 and the walk continues. For example,
                            ' if u1 has no entry and its parent p's entry is "True", SurPlus is
                            ' computed for p and nothing higher is checked.
                            TmpParent1 = TmpParent

                            ' A User with no own surplus entry still has TmpAct as "", so this
                            ' level counts as inactive.
                            If TmpAct = "True" Then
                                mnewProcCommision = True
                                mnewExtraComn = True
                                TempSurPlus = SurPlus(TmpServiceName, TmpServiceType, Amount, UserName)
                            Else
                                TempSurPlus = 0
                            End If

                            If mnewProcCommision = False Then


                                ' TmpParent2 is read before the surplus entry is checked, so the
                                ' next level can still be tried when the parent has no entry of
                                ' its own.
                                If MainModule.ModifyUserDictionary.ContainsKey(TmpParent1) Then
                                    Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent1)

                                    TmpParent2 = MRow.Parentt
                                    If MainModule.SurPlusDictionary.ContainsKey(TmpParent1 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                        Dim MRow1 As Object = MainModule.SurPlusDictionary(TmpParent1 & "+" & TmpServiceName & "+" & TmpServiceType)
                                        TmpAct = MRow1.Activee

                                        If TmpAct = "True" Then
                                            mnewProcCommision = True
                                            mnewExtraComn = True
                                            TempSurPlus = SurPlus(TmpServiceName, TmpServiceType, Amount, TmpParent1)
                                        Else
                                            TempSurPlus = 0
                                        End If

                                    End If

                                End If
                            End If
                            ' The second ancestor's parent is read here so that one more level can
                            ' be tried.
                            If mnewProcCommision = False Then
                                If MainModule.ModifyUserDictionary.ContainsKey(TmpParent2) Then
                                    Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent2)

                                    TmpParent3 = MRow.Parentt

                                    If MainModule.SurPlusDictionary.ContainsKey(TmpParent2 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                        Dim MRow1 As Object = MainModule.SurPlusDictionary(TmpParent2 & "+" & TmpServiceName & "+" & TmpServiceType)
                                        TmpAct = MRow1.Activee

                                        If TmpAct = "True" Then
                                            mnewProcCommision = True
                                            mnewExtraComn = True
                                            TempSurPlus = SurPlus(TmpServiceName, TmpServiceType, Amount, TmpParent2)
                                        Else
                                            TempSurPlus = 0
                                        End If

                                    End If

                                End If
                            End If
                            ' This is the highest level for a User: TmpParent3's own parent is
                            ' never read, so the walk ends here whether or not it finds anything.
                            If mnewProcCommision = False Then


                                If MainModule.ModifyUserDictionary.ContainsKey(TmpParent3) Then
                                    Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent3)

                                    If MainModule.SurPlusDictionary.ContainsKey(TmpParent3 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                        Dim MRow1 As Object = MainModule.SurPlusDictionary(TmpParent3 & "+" & TmpServiceName & "+" & TmpServiceType)
                                        TmpAct = MRow1.Activee

                                        If TmpAct = "True" Then
                                            mnewProcCommision = True
                                            mnewExtraComn = True
                                            TempSurPlus = SurPlus(TmpServiceName, TmpServiceType, Amount, TmpParent3)
                                        Else
                                            TempSurPlus = 0
                                        End If

                                    End If


                                End If
                            End If
                        ElseIf ((TmpStr = "Dealer")) Then
                            ' A Dealer is checked on three levels: itself, its parent and the
                            ' parent's parent. Its own entry is read again here instead of reusing
                            ' TmpAct.
                            TmpParent2 = TmpParent


                            If MainModule.SurPlusDictionary.ContainsKey(UserName & "+" & TmpServiceName & "+" & TmpServiceType) Then

                                Dim MRow1 As Object = MainModule.SurPlusDictionary(UserName & "+" & TmpServiceName & "+" & TmpServiceType)
                                TmpAct = MRow1.Activee
                                If TmpAct = "True" Then
                                    mnewProcCommision = True
                                    mnewExtraComn = True
                                    TempSurPlus = SurPlus(TmpServiceName, TmpServiceType, Amount, UserName)
                                Else
                                    TempSurPlus = 0
                                End If
                            End If
                            ' Runs only when the dealer's own entry was missing or not "True". The
                            ' dealer's grandparent is read here for the last level.
                            If mnewProcCommision = False Then
                                If MainModule.ModifyUserDictionary.ContainsKey(TmpParent2) Then
                                    Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent2)
                                    TmpParent3 = MRow.Parentt

                                    If MainModule.SurPlusDictionary.ContainsKey(TmpParent2 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                        Dim MRow1 As Object = MainModule.SurPlusDictionary(TmpParent2 & "+" & TmpServiceName & "+" & TmpServiceType)
                                        TmpAct = MRow1.Activee

                                        If TmpAct = "True" Then
                                            mnewProcCommision = True
                                            mnewExtraComn = True
                                            TempSurPlus = SurPlus(TmpServiceName, TmpServiceType, Amount, TmpParent2)
                                        Else
                                            TempSurPlus = 0
                                        End If
                                    End If
                                End If
                            End If
                            ' This is the highest level for a Dealer.
                            If mnewProcCommision = False Then
                                If MainModule.ModifyUserDictionary.ContainsKey(TmpParent3) Then
                                    Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent3)

                                    If MainModule.SurPlusDictionary.ContainsKey(TmpParent3 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                        Dim MRow1 As Object = MainModule.SurPlusDictionary(TmpParent3 & "+" & TmpServiceName & "+" & TmpServiceType)
                                        TmpAct = MRow1.Activee

                                        If TmpAct = "True" Then
                                            mnewProcCommision = True
                                            mnewExtraComn = True

                                            TempSurPlus = SurPlus(TmpServiceName, TmpServiceType, Amount, TmpParent3)
                                        Else
                                            TempSurPlus = 0
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                    ' The extra-commission walk runs only if that dictionary has entries and no
                    ' surplus level was active. Surplus entries that exist but are inactive do not
                    ' block it.
                    If MainModule.ExtraCommDictionary.Count > 0 Then
                        If mnewExtraComn = False Then
                            ' The flag is reset so that it now tracks only the extra-commission
                            ' walk.
                            mnewProcCommision = False
                            ' Parent and type are read again from the same entry, giving the
                            ' values the surplus walk used.
                            If MainModule.ModifyUserDictionary.ContainsKey(UserName) Then
                                Dim MRow As Object = MainModule.ModifyUserDictionary(UserName)
                                TmpParent = MRow.Parentt
                                TmpStr = MRow.TypeNamee
                            End If
                            'Extra Commision Deduction Start At Here
                            If TmpStr = "User" Then
                                TmpParent1 = TmpParent

                                ' The User's own level uses the PanelID read earlier, not a fresh
                                ' dictionary lookup.
                                If PanelID = "True" Then
                                    mnewProcCommision = True
                                    TempSurPlus = ExtraCommision(TmpServiceName, TmpServiceType, Amount, UserName)
                                Else
                                    TempSurPlus = 0
                                End If

                                ' From here the same climb as the surplus walk is repeated, using
                                ' ExtraCommDictionary entries and ExtraCommision instead.
                                If mnewProcCommision = False Then
                                    If MainModule.ModifyUserDictionary.ContainsKey(TmpParent1) Then
                                        Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent1)

                                        TmpParent2 = MRow.Parentt

                                        If MainModule.ExtraCommDictionary.ContainsKey(TmpParent1 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                            Dim MRow1 As Object = MainModule.ExtraCommDictionary(TmpParent1 & "+" & TmpServiceName & "+" & TmpServiceType)
                                            TmpAct = MRow1.Activee

                                            If TmpAct = "True" Then
                                                mnewProcCommision = True
                                                TempSurPlus = ExtraCommision(TmpServiceName, TmpServiceType, Amount, TmpParent1)
                                            Else
                                                TempSurPlus = 0
                                            End If
                                        End If
                                    End If
                                End If
                                ' The second ancestor level, using TmpParent2 as set by the step
                                ' above or kept from the surplus walk.
                                If mnewProcCommision = False Then
                                    If MainModule.ModifyUserDictionary.ContainsKey(TmpParent2) Then
                                        Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent2)
                                        TmpParent3 = MRow.Parentt

                                        If MainModule.ExtraCommDictionary.ContainsKey(TmpParent2 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                            Dim MRow1 As Object = MainModule.ExtraCommDictionary(TmpParent2 & "+" & TmpServiceName & "+" & TmpServiceType)
                                            TmpAct = MRow1.Activee

                                            If TmpAct = "True" Then
                                                mnewProcCommision = True

                                                TempSurPlus = ExtraCommision(TmpServiceName, TmpServiceType, Amount, TmpParent2)
                                            Else
                                                TempSurPlus = 0
                                            End If
                                        End If
                                    End If

                                End If
                                ' This is the highest extra-commission level for a User.
                                If mnewProcCommision = False Then

                                    If MainModule.ModifyUserDictionary.ContainsKey(TmpParent3) Then
                                        Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent3)
                                        If MainModule.ExtraCommDictionary.ContainsKey(TmpParent3 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                            Dim MRow1 As Object = MainModule.ExtraCommDictionary(TmpParent3 & "+" & TmpServiceName & "+" & TmpServiceType)
                                            TmpAct = MRow1.Activee

                                            If TmpAct = "True" Then
                                                mnewProcCommision = True

                                                TempSurPlus = ExtraCommision(TmpServiceName, TmpServiceType, Amount, TmpParent3)
                                            Else
                                                TempSurPlus = 0
                                            End If
                                        End If


                                    End If
                                End If
                            ElseIf TmpStr = "Dealer" Then
                                ' A Dealer's own level reads its ExtraCommDictionary entry
                                ' directly rather than using PanelID.
                                TmpParent2 = TmpParent



                                If MainModule.ExtraCommDictionary.ContainsKey(UserName & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                    Dim MRow1 As Object = MainModule.ExtraCommDictionary(UserName & "+" & TmpServiceName & "+" & TmpServiceType)
                                    TmpAct = MRow1.Activee

                                    If TmpAct = "True" Then
                                        mnewProcCommision = True
                                        TempSurPlus = ExtraCommision(TmpServiceName, TmpServiceType, Amount, UserName)
                                    Else
                                        TempSurPlus = 0
                                    End If
                                End If
                                If mnewProcCommision = False Then
                                    If MainModule.ModifyUserDictionary.ContainsKey(TmpParent2) Then
                                        Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent2)
                                        TmpParent3 = MRow.Parentt
                                        If MainModule.ExtraCommDictionary.ContainsKey(TmpParent2 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                            Dim MRow1 As Object = MainModule.ExtraCommDictionary(TmpParent2 & "+" & TmpServiceName & "+" & TmpServiceType)
                                            TmpAct = MRow1.Activee

                                            If TmpAct = "True" Then
                                                mnewProcCommision = True
                                                TempSurPlus = ExtraCommision(TmpServiceName, TmpServiceType, Amount, TmpParent2)

                                            Else
                                                TempSurPlus = 0
                                            End If
                                        End If 'Dictionary Contain Key End Here
                                    End If
                                End If
                                ' This is the highest extra-commission level for a Dealer.
                                If mnewProcCommision = False Then
                                    If MainModule.ModifyUserDictionary.ContainsKey(TmpParent3) Then
                                        Dim MRow As Object = MainModule.ModifyUserDictionary(TmpParent3)

                                        If MainModule.ExtraCommDictionary.ContainsKey(TmpParent3 & "+" & TmpServiceName & "+" & TmpServiceType) Then
                                            Dim MRow1 As Object = MainModule.ExtraCommDictionary(TmpParent3 & "+" & TmpServiceName & "+" & TmpServiceType)
                                            TmpAct = MRow1.Activee
                                            If TmpAct = "True" Then
                                                mnewProcCommision = True

                                                TempSurPlus = ExtraCommision(TmpServiceName, TmpServiceType, Amount, TmpParent3)
                                            Else
                                                TempSurPlus = 0
                                            End If

                                        End If 'Dictionary Contain Key End Here
                                    End If

                                End If
                            End If
                        End If


                    End If

                    ' A nonzero value from whichever level applied replaces Amount. For example,
                    ' with Amount 100, an active parent whose ExtraCommision returns "98" makes
                    ' Amount 98. If no level was active, TempSurPlus is 0 and 100 is kept.
                    If TempSurPlus = 0 Then
                        Amount = Amount
                    Else
                        Amount = TempSurPlus
                    End If
                End If
            End If
            ' CrDRlocker serialises the duplicate check, the posting and the read-then-set of the
            ' shared cross-check flags. Without it, two calls could both pass the check before
            ' either one posts.
            SyncLock CrDRlocker
                If CreditDebitWithBalanceAccounting = True Then

                    ' "Cr" is routed to DebitWithBalance and "Dr" to CreditWithBalance. Any other
                    ' CrDR value posts nothing.
                    If CrDR = "Cr" Then

                        If CrCrossCheck = True Then

                            ' A result of "1" from CheckRefundInDebit skips the posting; any other
                            ' string lets it go ahead.
                            Dim chkAmt As String = CheckRefundInDebit(CreditDebitType, RechargeID, Amount)

                            If chkAmt = "1" Then
                            Else
                                DebitWithBalance(UserName, CreditDebitType, CreditDebitfromUser, Amount, Remark, RechargeID)
                            End If
                        Else
                            ' The first "Cr" posting since the flag was last False goes through
                            ' unchecked and then sets the flag, so later calls are checked.
                            DebitWithBalance(UserName, CreditDebitType, CreditDebitfromUser, Amount, Remark, RechargeID)
                            CrCrossCheck = True
                        End If
                    ElseIf CrDR = "Dr" Then
                        If DrCrossCheck = True Then

                            Dim chkAmtDR As String = CheckRefundInCredit(CreditDebitType, RechargeID, Amount)

                            ' A result of "1" from CheckRefundInCredit skips the posting; any
                            ' other string lets it go ahead.
                            If chkAmtDR = "1" Then
                            Else
                                CreditWithBalance(UserName, CreditDebitType, CreditDebitfromUser, Amount, Remark, RechargeID)
                            End If
                        Else
                            ' The first "Dr" posting since the flag was last False goes through
                            ' unchecked and then sets the flag.
                            CreditWithBalance(UserName, CreditDebitType, CreditDebitfromUser, Amount, Remark, RechargeID)
                            DrCrossCheck = True
                        End If
                    End If


                End If
            End SyncLock
        Catch ex As Exception

            ' Any failure in the adjustment or the posting is logged here. The service lookup has
            ' its own catch and so never reaches this handler.
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & "Credit Debit With Balance :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")

            ' The exception is rethrown after logging, so callers still see the failure.
            Throw ex
        End Try

    End Sub


End Class
