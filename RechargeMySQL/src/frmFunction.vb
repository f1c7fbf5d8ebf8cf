' Checks whether an account and the chain of parent accounts above it are active, reloads offer
' settings from MySQL into in-memory dictionaries, and sends account and PIN messages built from
' SMS templates. The two activity checks look up the account itself in UserDetailDictionary and
' every ancestor in ModifyUserDictionary, so both caches must be filled before either check is
' called. The offer loaders replace entries one key at a time and never clear their dictionary.
' The full loaders rebuild every entry, and the Update variants refresh a single application's
' row. The notification methods fill placeholders in a template and pass the text to SendSMS, and
' most of them catch failures into ErrorLogTab.
Imports MySql.Data.MySqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb
#Region "frmFunction class Part -3(version 1.0.0) "
Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    'Is Active Function

    Function IsActive2(ByVal ParentMobNo As Long) As Object

        ' Returns 1 when the account and every ancestor its type requires are active, 0 when a
        ' checked account is inactive (or, at Distributor level, the parent is not an Admin), and
        ' 2 when the number is not in UserDetailDictionary. If an ancestor key is absent from
        ' ModifyUserDictionary, or a User's parent or grandparent has an unexpected type, no
        ' branch assigns Ret and its initial empty value is returned. All fields are held as
        ' Object, so comparisons with True and with type names are late-bound.
        Dim Ret As Object = ""
        Dim UserName As Object = ""
        Dim Typee As Object = ""
        Dim Parent As Object = ""
        Dim IsActivee As Object = ""


        Dim UserNamee As Object = ""
        Dim IsActiveep As Object = ""
        Dim Typeep As Object = ""
        Dim Parentp As Object = ""


        Dim UserNameep As Object = ""
        Dim IsActiveepp As Object = ""
        Dim Typeepp As Object = ""
        Dim Parentpp As Object = ""


        ' Holds the topmost ancestor's flag as text; comparing it with True converts
        ' "True"/"False" back to Boolean.
        Dim ret1 As String

        Dim obj As New DictUserDetail
        Dim objp, objep, objepp As New DictModifyUserDetail

        ' Only the starting account comes from UserDetailDictionary; each parent link is resolved
        ' through ModifyUserDictionary.
        If UserDetailDictionary.ContainsKey(ParentMobNo) Then

            obj = UserDetailDictionary(ParentMobNo)
            UserName = obj.UserNamee
            Typee = obj.TypeNamee
            Parent = obj.Parentt
            IsActivee = obj.IsActivee
            ' A User needs a Dealer parent, a Distributor grandparent and an active
            ' great-grandparent whose type is not checked. Example: User, Dealer and Distributor
            ' all active but the great-grandparent inactive gives 0.
            If Typee = "User" Then
                If IsActivee = True Then
                    If ModifyUserDictionary.ContainsKey(Parent) Then
                        objp = ModifyUserDictionary(Parent)
                        UserNamee = objp.UserNamee
                        IsActiveep = objp.IsActivee
                        Typeep = objp.TypeNamee
                        Parentp = objp.Parentt

                        ' Activity is tested before type at each level, so an inactive parent
                        ' yields 0 whatever its type, while an active parent of the wrong type
                        ' leaves Ret unassigned.
                        If IsActiveep = True Then
                            If Typeep = "Dealer" Then
                                If ModifyUserDictionary.ContainsKey(Parentp) Then
                                    objep = ModifyUserDictionary(Parentp)
                                    UserNameep = objep.UserNamee
                                    IsActiveepp = objep.IsActivee
                                    Typeepp = objep.TypeNamee
                                    Parentpp = objep.Parentt

                                    If IsActiveepp = True Then
                                        If Typeepp = "Distributor" Then

                                            If ModifyUserDictionary.ContainsKey(Parentpp) Then
                                                objepp = ModifyUserDictionary(Parentpp)
                                                ret1 = objepp.IsActivee
                                                If ret1 = True Then
                                                    Ret = 1
                                                Else
                                                    Ret = 0
                                                End If

                                            End If
                                        End If
                                    Else
                                        Ret = 0
                                    End If

                                End If
                            End If
                        Else
                            Ret = 0
                        End If

                    End If
                Else
                    Ret = 0
                End If

            End If
            ' These type blocks are separate Ifs rather than ElseIf, but Typee holds one value, so
            ' at most one of them runs.
            If Typee = "Dealer" Then
                If IsActivee = True Then
                    ' A Dealer needs an active Distributor parent and an active grandparent; the
                    ' grandparent's type is not examined.
                    If ModifyUserDictionary.ContainsKey(Parent) Then
                        objp = ModifyUserDictionary(Parent)
                        UserNamee = objp.UserNamee
                        IsActiveep = objp.IsActivee
                        Typeep = objp.TypeNamee
                        Parentp = objp.Parentt

                        If IsActiveep = True Then
                            If Typeep = "Distributor" Then
                                If ModifyUserDictionary.ContainsKey(Parentp) Then
                                    objep = ModifyUserDictionary(Parentp)
                                    UserNameep = objep.UserNamee
                                    IsActiveepp = objep.IsActivee
                                    Typeepp = objep.TypeNamee
                                    Parentpp = objep.Parentt
                                    If IsActiveepp = True Then
                                        Ret = 1
                                    Else
                                        Ret = 0
                                    End If
                                End If
                            End If
                        Else
                            Ret = 0
                        End If

                    End If
                Else
                    Ret = 0
                End If

            End If

            If Typee = "Distributor" Then
                If IsActivee = True Then
                    ' A Distributor only needs its direct parent. An active parent that is not an
                    ' Admin gives 0 here, unlike the lower levels, where a type mismatch leaves
                    ' Ret empty.
                    If ModifyUserDictionary.ContainsKey(Parent) Then
                        objp = ModifyUserDictionary(Parent)
                        IsActiveep = objp.IsActivee
                        Typeep = objp.TypeNamee

                        If IsActiveep = True Then
                            If Typeep = "Admin" Then
                                Ret = 1
                            Else
                                Ret = 0
                            End If
                        Else
                            Ret = 0
                        End If

                    End If
                Else
                    Ret = 0
                End If

            End If
            ' Admin is the top of the chain, so only its own flag counts.
            If Typee = "Admin" Then
                If IsActivee = True Then
                    Ret = 1
                Else
                    Ret = 0
                End If
            End If


        Else
            ' 2 lets callers tell an unknown number apart from an inactive one.
            Ret = 2
        End If
        Return Ret
    End Function

    'Is Active Function
    Function IsActive(ByVal ParentMobNo As String) As Object

        ' Does the same walk as IsActive2 but returns the strings "1", "0" or "2" and compares
        ' flags with the string "True". Here a missing grandparent or a wrong type at the Dealer
        ' or Distributor level gives "0". The empty initial value survives only when the first
        ' parent key, or the topmost ancestor key looked up, is absent.
        Dim Ret As String = ""
        Dim UserName As Object = ""
        Dim Typee As Object = ""
        Dim Parent As Object = ""
        Dim IsActivee As Object = ""


        Dim UserNamee As Object = ""
        Dim IsActiveep As Object = ""
        Dim Typeep As Object = ""
        Dim Parentp As Object = ""


        Dim UserNameep As Object = ""
        Dim IsActiveepp As Object = ""
        Dim Typeepp As Object = ""
        Dim Parentpp As Object = ""

        Dim UserNameee As Object = ""
        Dim IsActiveeepp As Object = ""
        Dim Typeeepp As Object = ""
        Dim Parenteepp As Object = ""

        Dim obj As New DictUserDetail
        Dim objpe As New DictModifyUserDetail
        Dim objp As New DictModifyUserDetail
        Dim objepp As New DictModifyUserDetail
        Dim obje As New DictModifyUserDetail


        If UserDetailDictionary.ContainsKey(ParentMobNo) Then

            obj = UserDetailDictionary(ParentMobNo)
            UserName = obj.UserNamee
            Typee = obj.TypeNamee
            Parent = obj.Parentt
            IsActivee = obj.IsActivee
            ' Example: a User whose active parent is a Dealer and whose grandparent is another
            ' Dealer fails the Distributor test and returns "0".
            If Typee = "User" Then

                If IsActivee = "True" Then

                    If ModifyUserDictionary.ContainsKey(Parent) Then
                        objpe = ModifyUserDictionary(Parent)
                        IsActiveepp = objpe.IsActivee
                        ' The parent's flag is checked on its own first, so an inactive parent
                        ' returns "0" before its type is read. The combined tests below then
                        ' recheck the same flag.
                        If IsActiveepp = "True" Then
                            UserNamee = objpe.UserNamee
                            IsActiveepp = objpe.IsActivee
                            Typeepp = objpe.TypeNamee
                            Parentpp = objpe.Parentt

                            If Typeepp = "Dealer" And IsActiveepp = "True" Then

                                ' Unlike IsActive2, a grandparent missing from
                                ' ModifyUserDictionary is reported as "0" here.
                                If ModifyUserDictionary.ContainsKey(Parentpp) Then
                                    objepp = ModifyUserDictionary(Parentpp)
                                    UserNameee = objepp.UserNamee
                                    IsActiveeepp = objepp.IsActivee
                                    Typeeepp = objepp.TypeNamee
                                    Parenteepp = objepp.Parentt

                                    If Typeeepp = "Distributor" And IsActiveeepp = "True" Then
                                        ' If the Distributor's parent is not cached, Ret stays
                                        ' empty rather than "0".
                                        If ModifyUserDictionary.ContainsKey(Parenteepp) Then
                                            obje = ModifyUserDictionary(Parenteepp)
                                            If obje.IsActivee = "True" Then
                                                Ret = "1"
                                            Else
                                                Ret = "0"
                                            End If

                                        End If
                                    Else
                                        Ret = "0"
                                    End If
                                Else
                                    Ret = "0"
                                End If
                            Else
                                Ret = "0"
                            End If
                        Else
                            Ret = "0"
                        End If
                    End If
                Else
                    Ret = "0"
                End If
            End If
            If Typee = "Dealer" Then
                If IsActivee = "True" Then
                    ' If the Dealer's parent is not cached, no value is assigned and Ret stays
                    ' empty.
                    If ModifyUserDictionary.ContainsKey(Parent) Then
                        objp = ModifyUserDictionary(Parent)
                        IsActiveepp = objp.IsActivee
                        If IsActiveepp = "True" Then
                            UserNamee = objp.UserNamee
                            IsActiveepp = objp.IsActivee
                            Typeepp = objp.TypeNamee
                            Parentpp = objp.Parentt

                            If Typeepp = "Distributor" And IsActiveepp = "True" Then
                                ' The grandparent's type is not checked. Only its flag decides
                                ' between "1" and "0", and a missing grandparent leaves Ret empty.
                                If ModifyUserDictionary.ContainsKey(Parentpp) Then
                                    objepp = ModifyUserDictionary(Parentpp)
                                    If objepp.IsActivee.ToString = "True" Then
                                        Ret = "1"
                                    Else
                                        Ret = "0"
                                    End If
                                End If
                            Else
                                Ret = "0"
                            End If

                        Else
                            Ret = "0"
                        End If

                    End If
                Else
                    Ret = "0"
                End If
            End If

            If Typee = "Distributor" Then
                If IsActivee = "True" Then
                    If ModifyUserDictionary.ContainsKey(Parent) Then
                        objp = ModifyUserDictionary(Parent)
                        Typeepp = objp.TypeNamee
                        IsActiveepp = objp.IsActivee
                        ' Type and flag are tested together, so an inactive Admin and an active
                        ' non-Admin parent both give "0".
                        If Typeepp = "Admin" And IsActiveepp = "True" Then
                            Ret = "1"
                        Else
                            Ret = "0"
                        End If

                    End If
                Else
                    Ret = "0"
                End If
            End If
            If Typee = "Admin" Then
                ' This branch compares with Boolean True rather than the string, relying on
                ' late-bound conversion of the stored flag.
                If IsActivee = True Then
                    Ret = "1"
                Else
                    Ret = "0"
                End If

            End If


        Else
            Ret = "2"
        End If
        Return Ret
    End Function
    Private Sub btnIsActive_Click(sender As System.Object, e As System.EventArgs)

        ' Runs the activity check on a fixed number and discards the result.
        IsActive("9000000001")
    End Sub

    Private Sub btnChild_Click(sender As System.Object, e As System.EventArgs)
        ' Passes two fixed numbers to IsChild; the call's outcome is not used.
        IsChild("9000000002", "9000000003")
    End Sub

    '-->Func 4 (GetOffer)
    Public Sub GetOffer()

        ' Loads every OfferSettings row into OfferSettingDictionary, keyed by the lowercased
        ' application name. Database errors are not caught here and reach the caller. Keys whose
        ' rows were deleted stay cached, because the dictionary is never cleared.
        Dim SimApp As String = ""
        Dim objOffer As DictOffer
        Dim ConSB As New MySqlConnection(ConStr1)
        Using ConSB
            Using cmd As MySqlCommand = New MySqlCommand("select * from OfferSettings order by SimApplication", ConSB)
                ConSB.Open()
                Using reader As MySqlDataReader = cmd.ExecuteReader()
                    While reader.Read

                        ' The key is lowercased, so entries are stored under the lowercase form of
                        ' the application name whatever case the table uses.
                        SimApp = LCase(reader("simapplication")).ToString

                        ' Removing first lets the following Add succeed when the key is already
                        ' cached. It also means a later row with the same lowercased name replaces
                        ' an earlier one.
                        OfferSettingDictionary.Remove(SimApp)
                        objOffer = New DictOffer
                        objOffer.SimApplicationn = LCase(reader("simapplication")).ToString
                        objOffer.Offerr = reader("offer").ToString
                        OfferSettingDictionary.Add(SimApp, objOffer)
                    End While
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Refreshes the cached offer for one application, passed in ser and bound as a parameter. Only
    ''' the first matching row is used. If no row matches, any existing entry is left as it was.
    ''' </summary>
    Public Sub UpdateGetOffer(ByVal ser As String)

        Dim SimApp As String = ""
        Dim objOffer As DictOffer
        Dim ConSB As New MySqlConnection(ConStr1)
        Using ConSB
            Using cmd As MySqlCommand = New MySqlCommand("select * from OfferSettings where SimApplication=@SimApplication", ConSB)
                cmd.Parameters.AddWithValue("@SimApplication", ser)
                ConSB.Open()
                Using reader As MySqlDataReader = cmd.ExecuteReader()
                    If reader.Read Then

                        SimApp = LCase(reader("simapplication")).ToString

                        OfferSettingDictionary.Remove(SimApp)
                        objOffer = New DictOffer
                        objOffer.SimApplicationn = LCase(reader("simapplication")).ToString
                        objOffer.Offerr = reader("offer").ToString
                        OfferSettingDictionary.Add(SimApp, objOffer)
                    End If
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Builds OfferShortCodeDictionary from the same table, keyed by the lowercased ShortCode
    ''' column. When several rows share a short code, the row read last wins.
    ''' </summary>
    Public Sub GetOfferShortCode()

        Dim ShortCode As String
        Dim objOffer As DictOfferShortCode
        Dim ConSB As New MySqlConnection(ConStr1)
        Using ConSB
            Using cmd As MySqlCommand = New MySqlCommand("select * from OfferSettings order by SimApplication", ConSB)
                ConSB.Open()
                Using reader As MySqlDataReader = cmd.ExecuteReader()
                    While reader.Read

                        ShortCode = LCase(reader("ShortCode")).ToString

                        OfferShortCodeDictionary.Remove(ShortCode)
                        objOffer = New DictOfferShortCode
                        objOffer.ShortCodee = LCase(reader("ShortCode")).ToString
                        objOffer.Offerr = reader("offer").ToString
                        OfferShortCodeDictionary.Add(ShortCode, objOffer)
                    End While
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Selects the row by application name but re-caches it under that row's short code. An entry
    ''' under a previous short code for the same application is not removed. Unlike the other
    ''' loaders, failures are logged rather than thrown.
    ''' </summary>
    Public Sub UpdateGetOfferShortCode(ByVal ser As String)
        Dim ShortCode As String
        Dim objOffer As DictOfferShortCode
        Try
            Dim ConSB As New MySqlConnection(ConStr1)
            Using ConSB
                Using cmd As MySqlCommand = New MySqlCommand("select * from OfferSettings where SimApplication=@SimApplication", ConSB)
                    cmd.Parameters.AddWithValue("@SimApplication", ser)
                    ConSB.Open()
                    Using reader As MySqlDataReader = cmd.ExecuteReader()
                        If reader.Read Then

                            ShortCode = LCase(reader("ShortCode")).ToString

                            OfferShortCodeDictionary.Remove(ShortCode)
                            objOffer = New DictOfferShortCode
                            objOffer.ShortCodee = LCase(reader("ShortCode")).ToString
                            objOffer.Offerr = reader("offer").ToString
                            OfferShortCodeDictionary.Add(ShortCode, objOffer)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Prepends the timestamp, message and stack trace, then inserts the separator in front
            ' of them, so the newest entry sits at the top of ErrorLogTab.
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Sends the new account holder the UserCreated template with name, user id, mobile number and
    ''' PIN filled in. Any failure is logged and not rethrown.
    ''' </summary>
    Public Sub UserIDNotification(ByVal MobNo As Long, ByVal UserName As String, ByVal Uid As String, ByVal NewPin As String)
        Dim objtemp As Object
        Dim tempmessage As String
        Try

            tempmessage = ""

            ' Without a UserCreated template, tempmessage stays empty and no SMS is sent.
            If SmsTemplateDictionary.ContainsKey("UserCreated") Then
                objtemp = SmsTemplateDictionary("UserCreated")
                tempmessage = objtemp.TemplateValuee.ToString
            End If

            If tempmessage <> String.Empty Then
                ' Replace is case-sensitive, so templates must use these uppercase placeholders
                ' exactly. MobNo is a Long and is converted to text for the substitution.
                tempmessage = tempmessage.Replace("<USERNAME>", UserName)
                tempmessage = tempmessage.Replace("<UID>", Uid)
                tempmessage = tempmessage.Replace("<MOBILENO>", MobNo)
                tempmessage = tempmessage.Replace("<PINNO>", NewPin)
                SendSMS(MobNo, tempmessage)
            End If

        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Tells the parent account that a child account was created, using the UserCreatedParent
    ''' template. The PIN is not included, and the message goes to ParentMobNo rather than to the
    ''' new number.
    ''' </summary>
    Public Sub UserIDParentNotification(ByVal ParentMobNo As Long, ByVal MobNo As Long, ByVal UserName As String, ByVal Uid As String)

        Dim objtemp As Object
        Dim tempmessage As String = ""
        Try


            ' A missing template leaves tempmessage empty, so nothing is sent.
            If SmsTemplateDictionary.ContainsKey("UserCreatedParent") Then
                objtemp = SmsTemplateDictionary("UserCreatedParent")
                tempmessage = objtemp.TemplateValuee.ToString
            End If

            If tempmessage <> String.Empty Then
                tempmessage = tempmessage.Replace("<USERNAME>", UserName)
                tempmessage = tempmessage.Replace("<UID>", Uid)
                tempmessage = tempmessage.Replace("<MOBILENO>", MobNo)
                SendSMS(ParentMobNo, tempmessage)
            End If


        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Uses a fixed text with lowercase placeholders rather than a stored template. Example: child
    ''' "X" and pin "1234" give "New Pin of X is 1234.", sent to ParetnMob.
    ''' </summary>
    Public Sub ParentPinNotification(ByVal ParetnMob As String, ByVal ChildMob As String, ByVal NewPin As String)
        Try
            Dim tempmessage As String = ""
            tempmessage = "New Pin of <mobileno> is <pin>."


            If tempmessage <> String.Empty Then
                tempmessage = tempmessage.Replace("<mobileno>", ChildMob)
                tempmessage = tempmessage.Replace("<pin>", NewPin)
                SendSMS(ParetnMob, tempmessage)
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now + ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub
    ''' <summary>
    ''' Sends "Your new pin is &lt;pin&gt;." with the PIN filled in to the given number. There is no
    ''' Try here, so an exception from SendSMS reaches the caller.
    ''' </summary>
    Public Sub ChildPinNotification(ByVal ParetnMob As String, ByVal NewPin As String)
        Dim tempmessage As String = ""
        tempmessage = "Your new pin is <pin>."

        If tempmessage <> String.Empty Then
            tempmessage = tempmessage.Replace("<pin>", NewPin)
            SendSMS(ParetnMob, tempmessage)
        End If
    End Sub
End Class
#End Region
