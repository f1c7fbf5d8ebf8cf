' Builds and queries in-memory caches of DMT surplus rules and flip recharge rules, and turns a
' matching surplus rule into a charged amount. The load subs fill DMT_SurPlusDictionary and
' Flip_Recharge_Rule_Dictionary from MySQL over the shared frmcon5 connection, and the update subs
' refresh one key each. DMT_GetSurPlus looks up the account in ModifyUserDictionary and walks its
' parent chain, checking each level's cached entry for an active flag. For the first active level,
' it calls DMT_SurPlus, which opens its own connection and reads the amount-banded rule from
' surplus_dmt. Every method catches its own exceptions and writes them to ErrorLogTab instead of
' throwing.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.Office.Interop
Imports System.Math
Imports MySql.Data.MySqlClient

Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the amount from the first active surplus rule found for this service and type, or 0.
    ''' A "User" checks its own rule, then its parent, grandparent and great-grandparent, and a
    ''' "Dealer" checks itself, its parent and its grandparent. Any other account type, an account
    ''' missing from ModifyUserDictionary, or an empty surplus cache gives 0.
    ''' </summary>
    Private Function DMT_GetSurPlus(ByVal UserName As String, ByVal service As String, ByVal sertype As String, ByVal Amount As Decimal)
        Dim SurPlusValue As String = 0
        Try
            Dim Parent As String = "", Crntactive As String = "", Crntsur As String = "", FParent As String = "", FFParent As String = "", FFFParent As String = "", Crntactive1 As String = ""
            Dim cnt As Integer, custname As String = "", surctv As String = ""
            Dim gotsur As Boolean = False, doac As Boolean = False, objuserr As Object
            ' Dictionary keys join the user, service and type with "+". For example, user A,
            ' service x and type y give "A+x+y".
            If DMT_SurPlusDictionary.ContainsKey(UserName & "+" & service & "+" & sertype) = True Then
                Dim objsur As Object = DMT_SurPlusDictionary.Item(UserName & "+" & service & "+" & sertype)
                cnt = objsur.Cntt
                surctv = objsur.Activee
            End If
            ' The account type (TypeNamee) and the parent come only from ModifyUserDictionary. If
            ' the user is missing there, custname stays empty and neither branch below runs.
            If ModifyUserDictionary.ContainsKey(UserName) = True Then
                objuserr = ModifyUserDictionary.Item(UserName)
                Parent = objuserr.Parentt
                custname = objuserr.TypeNamee
                doac = Convert.ToBoolean(objuserr.DoAccountingg)
            End If


            If DMT_SurPlusDictionary.Count > 0 Then
                If custname = "User" Then
                    FParent = Parent
                    ' surctv is still empty when the user has no cached entry, so only an entry
                    ' whose Activee text is exactly "True" counts here.
                    If surctv = "True" Then
                        gotsur = True
                        doac = True
                        ' The Decimal Amount is converted to Integer when passed, because
                        ' DMT_SurPlus takes an Integer amount.
                        SurPlusValue = DMT_SurPlus(service, sertype, Amount, UserName)
                    Else
                        SurPlusValue = 0
                    End If
                    ' gotsur stops the climb at the first level with an active rule. An inactive
                    ' or missing entry lets the search move one level up.
                    If gotsur = False Then
                        If ModifyUserDictionary.ContainsKey(FParent) = True Then
                            objuserr = ModifyUserDictionary.Item(FParent)
                            ' The grandparent is read only when the parent is found in
                            ' ModifyUserDictionary. Otherwise FFParent stays empty and the next
                            ' level cannot match.
                            FFParent = objuserr.Parentt
                            If DMT_SurPlusDictionary.ContainsKey(FParent & "+" & service & "+" & sertype) = True Then
                                Dim objsur As Object = DMT_SurPlusDictionary.Item(FParent & "+" & service & "+" & sertype)
                                Crntsur = objsur.Activee
                                If Crntsur = "True" Then
                                    gotsur = True
                                    doac = True
                                    SurPlusValue = DMT_SurPlus(service, sertype, Amount, FParent)
                                Else
                                    SurPlusValue = 0
                                End If
                            End If
                        End If
                    End If

                    If gotsur = False Then
                        If ModifyUserDictionary.ContainsKey(FFParent) = True Then
                            objuserr = ModifyUserDictionary.Item(FFParent)
                            FFFParent = objuserr.Parentt
                            If DMT_SurPlusDictionary.ContainsKey(FFParent & "+" & service & "+" & sertype) = True Then
                                Dim objsur As Object = DMT_SurPlusDictionary.Item(FFParent & "+" & service & "+" & sertype)
                                Crntsur = objsur.Activee
                                If Crntsur = "True" Then
                                    gotsur = True
                                    doac = True
                                    SurPlusValue = DMT_SurPlus(service, sertype, Amount, FFParent)
                                Else
                                    SurPlusValue = 0
                                End If
                            End If
                        End If
                    End If

                    If gotsur = False Then
                        ' This is the last level checked for a "User", so an account four or more
                        ' levels below its rule owner gets 0.
                        If ModifyUserDictionary.ContainsKey(FFFParent) = True Then
                            objuserr = ModifyUserDictionary.Item(FFFParent)
                            If DMT_SurPlusDictionary.ContainsKey(FFFParent & "+" & service & "+" & sertype) = True Then
                                Dim objsur As Object = DMT_SurPlusDictionary.Item(FFFParent & "+" & service & "+" & sertype)
                                Crntsur = objsur.Activee
                                If Crntsur = "True" Then
                                    gotsur = True
                                    doac = True
                                    SurPlusValue = DMT_SurPlus(service, sertype, Amount, FFFParent)
                                Else
                                    SurPlusValue = 0
                                End If
                            End If
                        End If
                    End If
                ElseIf custname = "Dealer" Then
                    ' In the Dealer branch the names are swapped. FFParent holds the direct parent
                    ' and FParent holds the grandparent, the reverse of the User branch.
                    FFParent = Parent

                    If DMT_SurPlusDictionary.ContainsKey(UserName & "+" & service & "+" & sertype) = True Then
                        Dim objsur As Object = DMT_SurPlusDictionary.Item(UserName & "+" & service & "+" & sertype)
                        Crntactive = objsur.Activee
                        If Crntactive = "True" Then
                            gotsur = True
                            doac = True
                            SurPlusValue = DMT_SurPlus(service, sertype, Amount, UserName)
                        Else
                            SurPlusValue = 0
                        End If
                    End If

                    If gotsur = False Then
                        If ModifyUserDictionary.ContainsKey(FFParent) = True Then
                            objuserr = ModifyUserDictionary.Item(FFParent)
                            ' The grandparent is captured here so the final level can be checked,
                            ' even when no rule key exists for the parent.
                            FParent = objuserr.Parentt
                            If DMT_SurPlusDictionary.ContainsKey(FFParent & "+" & service & "+" & sertype) = True Then
                                Dim objsur As Object = DMT_SurPlusDictionary.Item(FFParent & "+" & service & "+" & sertype)
                                Crntactive = objsur.Activee
                                If Crntactive = "True" Then
                                    gotsur = True
                                    doac = True
                                    SurPlusValue = DMT_SurPlus(service, sertype, Amount, FFParent)
                                Else
                                    SurPlusValue = 0
                                End If
                            End If
                        End If
                    End If

                    If gotsur = False Then
                        If ModifyUserDictionary.ContainsKey(FParent) = True Then
                            objuserr = ModifyUserDictionary.Item(FParent)
                            If DMT_SurPlusDictionary.ContainsKey(FParent & "+" & service & "+" & sertype) = True Then
                                Dim objsur As Object = DMT_SurPlusDictionary.Item(FParent & "+" & service & "+" & sertype)
                                Crntactive = objsur.Activee
                                If Crntactive = "True" Then
                                    gotsur = True
                                    doac = True
                                    SurPlusValue = DMT_SurPlus(service, sertype, Amount, FParent)
                                Else
                                    SurPlusValue = 0
                                End If
                            End If
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            ' Each Insert(0) puts text at the front, so the separator line ends up above the
            ' message and the newest error sits at the top. The value already set, usually 0, is
            ' still returned.
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & "Error While DMT_SurPlus :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
        Return SurPlusValue
    End Function

    ''' <summary>
    ''' Reads the first surplus_dmt row for this user, service and type whose MinValuee to MaxValuee
    ''' band includes Amt. It returns Amt plus the surplus, not the surplus alone, and returns 0
    ''' when no row matches or the lookup fails.
    ''' </summary>
    Public Function DMT_SurPlus(ByVal Service As String, ByVal AppType As String, ByVal Amt As Integer, ByVal UserName As String)
        Dim FlatPer As Boolean, PerPer As Boolean, CommisionPer As Decimal, FinalComm As Decimal = 0.0
        Try
            ' This uses its own connection from ConStr, unlike the load subs that share frmcon5.
            ' The Using blocks close it even when the read throws.
            Using Con As New MySqlConnection(ConStr)
                Using Cmd As New MySqlCommand("select * FROM surplus_dmt WHERE User=@User and service=@Service and apptype=@AppType and  MinValuee<=@Amt AND MaxValuee>=@Amt ", Con)
                    Cmd.Parameters.AddWithValue("@User", UserName)
                    Cmd.Parameters.AddWithValue("@Service", Service)
                    Cmd.Parameters.AddWithValue("@AppType", AppType)
                    Cmd.Parameters.AddWithValue("@Amt", Amt)
                    Con.Open()
                    Using DR As MySqlDataReader = Cmd.ExecuteReader
                        ' Only the first matching row is used. If bands overlap, the row the
                        ' server returns first decides the amount.
                        If DR.Read = True Then

                            FlatPer = DR.Item("Flat")
                            PerPer = DR.Item("Perc")
                            ' A trailing "%" is stripped so that values like "2%" and "2" both
                            ' convert to a Decimal. Text that still is not numeric throws and is
                            ' caught below, which returns 0.
                            CommisionPer = DR.Item("Commision").ToString.Replace("%", "")
                            If FlatPer = True Then
                                ' With a Flat rule the commission is added as a fixed sum. For
                                ' example, Amt 1000 and Commision 10 give 1010.
                                FinalComm = Amt + CommisionPer
                            ElseIf PerPer = True Then
                                ' With a percentage rule, Amt 1000 and Commision "1.5%" give 1000
                                ' * 1.5 / 100 = 15, so the final value is 1015. If neither Flat
                                ' nor Perc is true, FinalComm stays 0.
                                FinalComm = (Amt * CommisionPer) / 100
                                FinalComm = Amt + FinalComm
                            End If
                        Else
                            FinalComm = 0.0
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
        Return FinalComm
    End Function

    ''' <summary>
    ''' Reads every SurPlus_DMT row into DMT_SurPlusDictionary over frmcon5, which must already be
    ''' open for ExecuteReader to run. The rows are merged into the cache rather than replacing it,
    ''' so keys absent from the table keep their earlier values.
    ''' </summary>
    Public Sub SurPlusLoad_DMT()
        Try
            Dim apptyp As String
            Dim service As String
            Dim user As String
            Dim cnt As Integer = 0
            Dim command As New MySqlCommand("select * from SurPlus_DMT order by User", frmcon5)
            Using reader As MySqlDataReader = command.ExecuteReader
            While reader.Read
                user = (reader("User")).ToString
                ' Service and AppType are lower-cased only in the key. The stored object keeps the
                ' original text.
                service = LCase((reader("Service")).ToString)
                apptyp = LCase((reader("AppType")).ToString)
                user = user & "+" & service & "+" & apptyp
                ' Removing the key first lets Add succeed when the key already exists. When the
                ' table holds duplicate keys, the later row replaces the earlier one.
                DMT_SurPlusDictionary.Remove(user)
                ' cnt numbers entries in read order, which is sorted by User. The first row gets
                ' 1.
                cnt = cnt + 1
                Dim objsur As New DictSurPlus_DMT
                objsur.Userr = reader("User")
                objsur.Servicee = reader("Service")
                objsur.AppTypee = reader("AppType")
                objsur.Flatt = (reader("Flat")).ToString
                objsur.Percc = (reader("Perc")).ToString
                objsur.Commisionn = (reader("Commision")).ToString
                objsur.MinValuee = (reader("MinValuee")).ToString
                objsur.MaxValuee = (reader("MaxValuee")).ToString
                ' Activee is kept as text, and DMT_GetSurPlus compares it with "True".
                objsur.Activee = (reader("Active")).ToString
                objsur.Cntt = cnt
                DMT_SurPlusDictionary.Add(user, objsur)
            End While
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the cached entry for one user, service and type from the table. If no row matches,
    ''' any existing cache entry is left untouched rather than removed.
    ''' </summary>
    Public Sub UpdateSurplusDict_DMT(user As String, serr As String, apptype As String)
        Try
            Dim apptyp As String
            Dim service As String
            Dim cnt As Integer = 0
            ' This shares frmcon5 with the other loaders, so it needs that connection open and not
            ' busy with another reader.
            Dim command As New MySqlCommand("select * from SurPlus_DMT where User=@User and service=@Service and apptype=@AppType", frmcon5)
            command.Parameters.AddWithValue("@User", user)
            command.Parameters.AddWithValue("@Service", serr)
            command.Parameters.AddWithValue("@AppType", apptype)
            Using reader As MySqlDataReader = command.ExecuteReader
            If reader.Read Then
                ' The user parameter is reused. It is first overwritten with the stored User and
                ' then turned into the cache key.
                user = (reader("User")).ToString
                service = LCase((reader("Service")).ToString)
                apptyp = LCase((reader("AppType")).ToString)
                user = user & "+" & service & "+" & apptyp
                DMT_SurPlusDictionary.Remove(user)
                ' Because only one row is read, Cntt is always 1 for entries refreshed here,
                ' whatever number the full load gave them.
                cnt = cnt + 1
                Dim objsur As New DictSurPlus_DMT
                objsur.Userr = (reader("User")).ToString
                objsur.Servicee = (reader("Service")).ToString
                objsur.AppTypee = (reader("AppType")).ToString
                objsur.Flatt = (reader("Flat")).ToString
                objsur.Percc = (reader("Perc")).ToString
                objsur.Commisionn = (reader("Commision")).ToString
                objsur.MinValuee = (reader("MinValuee")).ToString
                objsur.MaxValuee = (reader("MaxValuee")).ToString
                objsur.Activee = (reader("Active")).ToString
                objsur.Cntt = cnt
                DMT_SurPlusDictionary.Add(user, objsur)
            End If
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>
    ''' Loads every flip_recharge_rule row into Flip_Recharge_Rule_Dictionary, keyed by the
    ''' lower-cased service and ser_type joined with "+". For example, "X" and "Y" give "x+y".
    ''' </summary>
    Public Sub Flip_Recharge_Rule()
        Dim combine As String = ""
        Dim service As String = ""
        Dim ser_type As String = ""
        Try
            Dim command As New MySqlCommand("select * from flip_recharge_rule order by service", frmcon5)
            Using reader As MySqlDataReader = command.ExecuteReader
            While reader.Read
                service = LCase(reader("service")).ToString
                ser_type = LCase(reader("ser_type")).ToString
                combine = service & "+" & ser_type
                ' Remove before Add lets a reload, or a repeated service and type pair, overwrite
                ' the earlier entry instead of throwing on Add.
                Flip_Recharge_Rule_Dictionary.Remove(combine)
                Dim OBJ As New DictFlip_Recharge_Rule
                OBJ.servicee = LCase(reader("service")).ToString
                OBJ.ser_typee = LCase(reader("ser_type")).ToString
                ' rulee and activee are stored as raw text, while the service fields are
                ' lower-cased like the key.
                OBJ.rulee = (reader("rule")).ToString
                OBJ.activee = (reader("active")).ToString
                Flip_Recharge_Rule_Dictionary.Add(combine, OBJ)
            End While
            End Using
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads one service and type pair and replaces its cached rule. If no row matches, the
    ''' cached rule stays as it was.
    ''' </summary>
    Public Sub Update_flip_recharge_rule(ser As String, apptype As String)
        Dim combine As String = ""
        Dim service As String = ""
        Dim ser_type As String = ""
        Try
            ' The query compares the given ser and apptype with the table values, and the key is
            ' built from the lower-cased values that come back, so it lines up with the keys from
            ' Flip_Recharge_Rule.
            Dim command As New MySqlCommand("select * from flip_recharge_rule where service=@Service and ser_type=@SerType", frmcon5)
            command.Parameters.AddWithValue("@Service", ser)
            command.Parameters.AddWithValue("@SerType", apptype)
            Using reader As MySqlDataReader = command.ExecuteReader
            If reader.Read Then
                service = LCase(reader("service")).ToString
                ser_type = LCase(reader("ser_type")).ToString
                combine = service & "+" & ser_type
                Flip_Recharge_Rule_Dictionary.Remove(combine)
                Dim OBJ As New DictFlip_Recharge_Rule
                OBJ.servicee = LCase(reader("service")).ToString
                OBJ.ser_typee = LCase(reader("ser_type")).ToString
                OBJ.rulee = (reader("rule")).ToString
                OBJ.activee = (reader("active")).ToString
                Flip_Recharge_Rule_Dictionary.Add(combine, OBJ)
            End If
            End Using
        Catch ex As Exception
            ' Failures are logged the same way as in the other loaders, and the dictionary keeps
            ' whatever it held before the failing step.
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

End Class
