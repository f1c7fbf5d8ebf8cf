' Maintains rows of the ussdstksetting table, each keyed by setting name, USSD application and app
' type, and keeps an in-memory dictionary of those settings in step after every save or delete.
' The form switches between a view mode and an edit mode through EnableText and EnableButton, and
' the shared context field tells cmdsave_Click whether to insert or update. A password-gated panel
' compares one dictionary entry with rows in a second database reached through connectString and
' inserts it there. A download group box lists rows from that database with check boxes and writes
' the checked ones back into the local table. Commands on frmcon1 expect that connection to be
' open already, because the form never opens it.
Imports MySql.Data.MySqlClient

Public Class frmUssdStkSetting
    ''' <summary>
    ''' Set to True by checkAlready when the key triple already exists; cmdsave_Click resets it to
    ''' False before each check, because checkAlready only ever sets it.
    ''' </summary>
    Private flag As Boolean
    ''' <summary>
    ''' True only while HeaderCheckBox_Click is setting every row, so that DataGridView_CellChecked
    ''' ignores the CellValueChanged events this raises.
    ''' </summary>
    Private _IsSelectAllChecked As Boolean
    Private pos As Integer
    ''' <summary>
    ''' "Add" is set by cmdadd_Click and "Edit" by cmdedit_Click; cmdsave_Click inserts only on
    ''' "Add", so any other value, including Nothing before either button is used, takes the update
    ''' path.
    ''' </summary>
    Private context As String
    Private s As String
    ''' <summary>
    ''' Both adapters are created inside ShowGrid and disposed and cleared at its end, so each
    ''' successful call builds fresh adapters.
    ''' </summary>
    Private da1 As MySqlDataAdapter
    Private da2 As MySqlDataAdapter
    ''' <summary>
    ''' Loads the grid first, then enters view mode: inputs are disabled, Add/Edit/Delete are
    ''' enabled, and Save/Cancel are disabled.
    ''' </summary>
    Private Sub frmUssdSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the settings grid and the application list from frmcon. The Is Nothing checks
    ''' rebuild the adapters on every successful pass; only after an exception part way through does
    ''' a later call reuse the adapters left from before.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            Dim ds As New DataTable
            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from ussdstksetting order by ussdapplication,apptype", frmcon)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon)
            End If
            da2.Fill(dt)
            ' Shows the row count as a label, e.g. 12 rows gives "12 Records".
            lblcount.Text = dt.Rows.Count & " Records"
            dgsms.DataSource = dt
            da1.Fill(ds)
            cmbsimapp.DataSource = ds
            cmbsimapp.ValueMember = "Service"
            ' Index -1 leaves both combos blank after rebinding, so no service or type is
            ' preselected.
            cmbsimapp.SelectedIndex = -1
            cmbapptype.SelectedIndex = -1

            da2.Dispose()
            da2 = Nothing
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Turns every input on or off together; cmdedit_Click disables the three key fields again
    ''' after calling this.
    ''' </summary>
    Sub EnableText(ByVal enable As Boolean)
        cmbSettingName.Enabled = enable
        cmbapptype.Enabled = enable
        cmbsimapp.Enabled = enable
        txtsmsformat.Enabled = enable
        txtsmsfrom.Enabled = enable
        txtPause.Enabled = enable
        txtAmntTag.Enabled = enable
        txtMenuTag.Enabled = enable
        txtOfferFormat.Enabled = enable
        txtNotAllowed.Enabled = enable
        txtSubMenu.Enabled = enable
        chkDynamic.Enabled = enable
        txtAllowedAmt.Enabled = enable
        txtNotAllowedAmt.Enabled = enable
        txtAllowedKeyword.Enabled = enable
        txtNotAllowedKeyword.Enabled = enable
        txtRegex.Enabled = enable
        chkRegex.Enabled = enable
    End Sub

    ''' <summary>
    ''' Save and Cancel get the opposite state from the rest. True gives view mode and False gives
    ''' edit mode, so the two groups are never usable at the same time.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub

    ''' <summary>
    ''' Unchecking the two check boxes raises their CheckedChanged handlers, but those act only when
    ''' a box becomes checked, so the order here does not matter.
    ''' </summary>
    Sub ClearText()
        cmbSettingName.Text = ""
        cmbapptype.Text = ""
        cmbsimapp.Text = ""
        txtsmsformat.Clear()
        txtsmsfrom.Clear()
        txtPause.Clear()
        txtAmntTag.Clear()
        txtMenuTag.Clear()
        txtOfferFormat.Clear()
        txtNotAllowed.Clear()
        txtSubMenu.Clear()
        chkDynamic.Checked = False
        txtAllowedAmt.Clear()
        txtNotAllowedAmt.Clear()
        txtAllowedKeyword.Clear()
        txtNotAllowedKeyword.Clear()
        txtRegex.Clear()
        chkRegex.Checked = False
    End Sub

    ''' <summary>
    ''' Enters edit mode with empty fields for a new row; context must be set here so that
    ''' cmdsave_Click takes the insert path.
    ''' </summary>
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
    End Sub

    ''' <summary>
    ''' Needs an application in cmbsimapp, which a grid click in view mode fills in. The three key
    ''' fields are then locked so the update's WHERE clause still matches the row that was loaded.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If cmbsimapp.Text = "" Then Exit Sub
        context = "Edit"
        EnableText(True)
        EnableButton(False)
        cmbSettingName.Enabled = False
        cmbsimapp.Enabled = False
        cmbapptype.Enabled = False
        txtsmsformat.Focus()
    End Sub

    Sub checkAlready()
        ' Looks for an existing row with the same application, type and setting name. Any hit sets
        ' flag and shows a message; flag is never cleared here, so the caller has to reset it
        ' before calling.
        Dim cmd As MySqlCommand = New MySqlCommand("select * from ussdstksetting where ussdapplication=@app and apptype=@type and settingname=@sett ", frmcon1)
        cmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@type", cmbapptype.Text)
        cmd.Parameters.AddWithValue("@sett", cmbSettingName.Text)
        Dim dr As MySqlDataReader
        dr = cmd.ExecuteReader
        If dr.Read Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Writes the form to ussdstksetting, inserting when context is "Add" and updating otherwise.
    ''' It then refreshes the dictionary entry, returns to view mode and reloads the grid.
    ''' </summary>
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            ' The two check boxes become 1 or 0 for the integer flag columns.
            Dim dyn
            If chkDynamic.Checked = True Then
                dyn = 1
            Else
                dyn = 0
            End If

            Dim chkr
            If chkRegex.Checked = True Then
                chkr = 1
            Else
                chkr = 0
            End If

            ' Blank filter fields are stored as "*". The value is written back into the text
            ' boxes, so both the insert and the update send it and the user sees it afterwards.
            If txtAllowedAmt.Text = "" Then
                txtAllowedAmt.Text = "*"
            End If
            If txtNotAllowedAmt.Text = "" Then
                txtNotAllowedAmt.Text = "*"
            End If
            If txtAllowedKeyword.Text = "" Then
                txtAllowedKeyword.Text = "*"
            End If
            If txtNotAllowedKeyword.Text = "" Then
                txtNotAllowedKeyword.Text = "*"
            End If
            If txtRegex.Text = "" Then
                txtRegex.Text = "*"
            End If

            ' All three key fields are required; if any is blank the method exits without a
            ' message and the form stays in edit mode.
            If cmbsimapp.Text <> "" And cmbapptype.Text <> "" And cmbSettingName.Text <> "" Then
                ' A duplicate key makes checkAlready set flag. The Exit Sub then leaves edit mode
                ' open so the user can change the key and save again.
                If context = "Add" Then
                    flag = False
                    checkAlready()
                    If flag = False Then
                        ' The insert is positional. Its 18 values must follow the table's column
                        ' order: setting name, application, type, then the other fields, ending
                        ' with regex and the regex flag. dgsms_Click reads grid columns 0 to 17 in
                        ' the same order.
                        Dim cmd As MySqlCommand = New MySqlCommand("insert into ussdstksetting values (@sett,@app,@type,@smsformat,@smsfrom,@pause,@amttag,@menutag,@offerformat,@dyn,@notallowed,@submenu,@allowedamt,@notallowedamt,@allowedkw,@notallowedkw,@regex,@regexactive) ", frmcon1)
                        cmd.Parameters.AddWithValue("@sett", cmbSettingName.Text)
                        cmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
                        cmd.Parameters.AddWithValue("@type", cmbapptype.Text)
                        cmd.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                        cmd.Parameters.AddWithValue("@smsfrom", txtsmsfrom.Text)
                        cmd.Parameters.AddWithValue("@pause", txtPause.Text)
                        cmd.Parameters.AddWithValue("@amttag", txtAmntTag.Text.Trim())
                        cmd.Parameters.AddWithValue("@menutag", txtMenuTag.Text.Trim())
                        cmd.Parameters.AddWithValue("@offerformat", txtOfferFormat.Text)
                        cmd.Parameters.AddWithValue("@dyn", dyn)
                        cmd.Parameters.AddWithValue("@notallowed", txtNotAllowed.Text)
                        cmd.Parameters.AddWithValue("@submenu", txtSubMenu.Text)
                        cmd.Parameters.AddWithValue("@allowedamt", txtAllowedAmt.Text)
                        cmd.Parameters.AddWithValue("@notallowedamt", txtNotAllowedAmt.Text)
                        cmd.Parameters.AddWithValue("@allowedkw", txtAllowedKeyword.Text)
                        cmd.Parameters.AddWithValue("@notallowedkw", txtNotAllowedKeyword.Text)
                        cmd.Parameters.AddWithValue("@regex", txtRegex.Text.Trim())
                        cmd.Parameters.AddWithValue("@regexactive", chkr)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        Exit Sub
                    End If
                Else
                    ' Update path: only non-key columns change, and the row is found by the three
                    ' locked key fields.
                    Dim cmd As MySqlCommand = New MySqlCommand("update ussdstksetting set smsformat=@smsformat,pausesetting=@pause,smsfrom=@smsfrom,AmtTag=@amttag,MenuTag=@menutag,OfferFormat=@offerformat,DynamicActive=@dyn,NotAllowedTag=@notallowed,SubMenu=@submenu,AllowedAmt=@allowedamt,NotAllowedAmt=@notallowedamt,AllowedKeyword=@allowedkw,NotAllowedKeyword=@notallowedkw,Regexx=@regex,RegexActive=@regexactive where ussdapplication=@app and apptype=@type and settingname=@sett ", frmcon1)
                    cmd.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                    cmd.Parameters.AddWithValue("@pause", txtPause.Text)
                    cmd.Parameters.AddWithValue("@smsfrom", txtsmsfrom.Text)
                    cmd.Parameters.AddWithValue("@amttag", txtAmntTag.Text.Trim())
                    cmd.Parameters.AddWithValue("@menutag", txtMenuTag.Text.Trim())
                    cmd.Parameters.AddWithValue("@offerformat", txtOfferFormat.Text)
                    cmd.Parameters.AddWithValue("@dyn", dyn)
                    cmd.Parameters.AddWithValue("@notallowed", txtNotAllowed.Text)
                    cmd.Parameters.AddWithValue("@submenu", txtSubMenu.Text)
                    cmd.Parameters.AddWithValue("@allowedamt", txtAllowedAmt.Text)
                    cmd.Parameters.AddWithValue("@notallowedamt", txtNotAllowedAmt.Text)
                    cmd.Parameters.AddWithValue("@allowedkw", txtAllowedKeyword.Text)
                    cmd.Parameters.AddWithValue("@notallowedkw", txtNotAllowedKeyword.Text)
                    cmd.Parameters.AddWithValue("@regex", txtRegex.Text)
                    cmd.Parameters.AddWithValue("@regexactive", chkr)
                    cmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
                    cmd.Parameters.AddWithValue("@type", cmbapptype.Text)
                    cmd.Parameters.AddWithValue("@sett", cmbSettingName.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Updated", , "Update Record")
                End If
            Else
                Exit Sub
            End If
            ' The dictionary entry for this key is refreshed before the fields are cleared,
            ' because the key is read from the combos that ClearText empties.
            ObjFunction.UpdateUssdStkSettingDict(cmbsimapp.Text, cmbapptype.Text, cmbSettingName.Text)
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row matching the three key fields, using a separate connection opened from
    ''' ConStr. It then removes the matching dictionary entry and reloads the grid, leaving the
    ''' buttons in their current mode.
    ''' </summary>
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim con As New MySqlConnection
        Try
            If con.State = ConnectionState.Closed Then con.ConnectionString = ConStr : con.Open()

            Dim cmd As MySqlCommand = New MySqlCommand("delete from ussdstksetting where ussdapplication=@app and apptype=@type and settingname=@sett ", con)
            cmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
            cmd.Parameters.AddWithValue("@type", cmbapptype.Text)
            cmd.Parameters.AddWithValue("@sett", cmbSettingName.Text)
            Dim dr As MySqlDataReader
            dr = cmd.ExecuteReader
            MsgBox("Record Deleted", , "Delete Record")
            ' The dictionary key is the lower-cased setting, application and type joined by "+",
            ' e.g. "S1", "App", "T1" gives "s1+app+t1". The same format is used to look up entries
            ' in btnUp_Click.
            UssdStkSettingDictionary.Remove(LCase(cmbSettingName.Text) & "+" & LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))
            ClearText()
            ShowGrid()
            con.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        Finally
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Discards any edit, returns to view mode and reloads the grid.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the clicked grid row into the fields, only in view mode (Save disabled), so an edit
    ''' in progress is not overwritten. Column indexes follow the table column order used by the
    ''' insert in cmdsave_Click.
    ''' </summary>
    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        If cmdsave.Enabled = False Then
            pos = dgsms.CurrentRowIndex
            If pos < 0 Then Exit Sub
            cmbSettingName.Text = dgsms.Item(pos, 0)
            cmbsimapp.Text = dgsms.Item(pos, 1)
            cmbapptype.Text = dgsms.Item(pos, 2)
            txtsmsformat.Text = dgsms.Item(pos, 3).ToString
            txtsmsfrom.Text = dgsms.Item(pos, 4).ToString
            txtPause.Text = dgsms.Item(pos, 5).ToString
            txtAmntTag.Text = dgsms.Item(pos, 6).ToString
            txtMenuTag.Text = dgsms.Item(pos, 7).ToString
            txtOfferFormat.Text = dgsms.Item(pos, 8).ToString
            ' The check boxes are set in this order. If a row has both flags set, checking
            ' chkRegex afterwards unchecks chkDynamic through chkRegex_CheckedChanged, so the form
            ' shows only the regex flag.
            chkDynamic.Checked = dgsms.Item(pos, 9)
            txtNotAllowed.Text = dgsms.Item(pos, 10).ToString
            txtSubMenu.Text = dgsms.Item(pos, 11).ToString
            txtAllowedAmt.Text = dgsms.Item(pos, 12).ToString
            txtNotAllowedAmt.Text = dgsms.Item(pos, 13).ToString
            txtAllowedKeyword.Text = dgsms.Item(pos, 14).ToString
            txtNotAllowedKeyword.Text = dgsms.Item(pos, 15).ToString
            txtRegex.Text = dgsms.Item(pos, 16).ToString
            chkRegex.Checked = dgsms.Item(pos, 17).ToString
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the setting-name list from the table each time the list opens, so names added since
    ''' the form loaded appear.
    ''' </summary>
    Private Sub cmbSettingName_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSettingName.DropDown
        Try
            Dim TName As New List(Of String)
            cmbSettingName.Items.Clear()
            Dim cmd As New MySqlCommand("SELECT distinct(settingname) as sett from ussdstksetting", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            While dr.Read
                TName.Add(dr("sett").ToString())
            End While
            dr.Close()

            cmbSettingName.Items.AddRange(TName.ToArray())

        Catch ex As Exception
            MsgBox(ex.Message.ToCharArray)
        End Try
    End Sub

    ''' <summary>
    ''' Choosing a setting name fills the other fields from the first row with that name; the two
    ''' check boxes are left as they were.
    ''' </summary>
    Private Sub cmbSettingName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSettingName.SelectedIndexChanged
        Try
            Dim cmd As New MySqlCommand("SELECT * from ussdstksetting where settingname=@sett limit 1", frmcon1)
            cmd.Parameters.AddWithValue("@sett", cmbSettingName.Text)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            If dr.Read Then
                cmbsimapp.Text = dr("UssdApplication").ToString()
                cmbapptype.Text = dr("AppType").ToString()
                txtsmsformat.Text = dr("SMSFormat").ToString()
                txtsmsfrom.Text = dr("SMSFrom").ToString()
                txtPause.Text = dr("PauseSetting").ToString()
                txtAmntTag.Text = dr("AmtTag").ToString()
                txtMenuTag.Text = dr("MenuTag").ToString()
                txtOfferFormat.Text = dr("OfferFormat").ToString()
                txtNotAllowed.Text = dr("NotAllowedTag").ToString()
                txtSubMenu.Text = dr("SubMenu").ToString()
                txtAllowedAmt.Text = dr("AllowedAmt").ToString()
                txtNotAllowedAmt.Text = dr("NotAllowedAmt").ToString()
                txtAllowedKeyword.Text = dr("AllowedKeyword").ToString()
                txtNotAllowedKeyword.Text = dr("NotAllowedKeyword").ToString()
                txtRegex.Text = dr("Regexx").ToString()
            End If
            dr.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the help text file next to the executable with its associated program; any failure,
    ''' such as a missing file, is ignored.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            System.Diagnostics.Process.Start(Application.StartupPath + "\UssdStkHelp.txt")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the upload panel and shows the Upload button again, which btnWalkInEnter_Click hid.
    ''' </summary>
    Private Sub btncancelPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancelPanel.Click
        Panel1.Visible = False
        btnUpload.Visible = True
    End Sub

    ''' <summary>
    ''' Uploads the dictionary entry chosen in cmbSettingName1, cmbsimapp1 and cmbapptype1 to the
    ''' database at connectString. Remote rows for that application and type with identical values
    ''' are first listed by client code and circle; the entry is inserted directly if none match, or
    ''' after the user confirms if some do.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim con1 As New MySqlConnection()
        Dim ObjClsUssd As New DictUssdStkSetting
        Dim count As Integer = 0
        Try
            ' On a connection failure the message is logged and the upload is abandoned. The
            ' separator line is inserted at position 0 after the message, so it ends up above it
            ' in ErrorLogTab.
            If con1.State = ConnectionState.Closed Then con1.ConnectionString = connectString : con1.Open()
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try
        ' Nothing is uploaded, and no message appears, if the dictionary has no entry under the
        ' lower-cased "setting+app+type" key.
        If UssdStkSettingDictionary.ContainsKey(LCase(cmbSettingName1.Text) & "+" & LCase(cmbsimapp1.Text) & "+" & LCase(cmbapptype1.Text)) Then
            ObjClsUssd = UssdStkSettingDictionary.Item(LCase(cmbSettingName1.Text) & "+" & LCase(cmbsimapp1.Text) & "+" & LCase(cmbapptype1.Text))
            Dim str As String = ""
            Dim UssdApp As String = LCase(ObjClsUssd.UssdApplicationn)
            Dim AppType As String = LCase(ObjClsUssd.AppTypee)
            Dim SMSFormat As String = ObjClsUssd.SMSFormatt
            Dim SMSFrom As String = ObjClsUssd.SMSFromm
            Dim PauseVal As String = ObjClsUssd.PauseSettingg
            Dim AmtTag As String = ObjClsUssd.AmtTagg
            Dim MenuTagVal As String = ObjClsUssd.MenuTagg
            Dim OfferFormatVal As String = ObjClsUssd.OfferFormatt
            Dim DynamicActive As String = ObjClsUssd.DynamicActivee
            Dim NotAllowedTag As String = ObjClsUssd.NotAllowedTagg
            Dim SubMenu As String = ObjClsUssd.SubMenuu
            Dim AllowedKeyword As String = ObjClsUssd.AllowedKeywordd
            Dim NotAllowedKeyword As String = ObjClsUssd.NotAllowedKeywordd
            Try
                ' Both sides are lower-cased, so the remote match on application and type ignores
                ' case.
                Dim cmd2 As MySqlCommand = New MySqlCommand("select * from ussdstksetting where lcase(ussdapplication)=@app and lcase(apptype)=@type", con1)
                cmd2.Parameters.AddWithValue("@app", LCase(UssdApp))
                cmd2.Parameters.AddWithValue("@type", LCase(AppType))
                Dim dr2 As MySqlDataReader = cmd2.ExecuteReader
                Dim UssdApp1 As String
                Dim AppType1 As String
                Dim SMSFormat1 As String
                Dim SMSFrom1 As String
                Dim Pause1 As String
                Dim AmtTag1 As String
                Dim MenuTag1 As String
                Dim OfferFormat1 As String
                Dim DynamicActive1 As String
                Dim NotAllowedTag1 As String
                Dim SubMenu1 As String
                Dim AllowedKeyword1 As String
                Dim NotAllowedKeyword1 As String
                While dr2.Read
                    UssdApp1 = LCase(dr2("ussdapplication")).ToString
                    AppType1 = LCase(dr2("apptype")).ToString
                    SMSFormat1 = dr2("smsformat").ToString
                    SMSFrom1 = dr2("smsfrom").ToString
                    Pause1 = dr2("pausesetting").ToString
                    AmtTag1 = dr2("amttag").ToString
                    MenuTag1 = dr2("menutag").ToString
                    OfferFormat1 = dr2("offerformat").ToString
                    DynamicActive1 = dr2("DynamicActive").ToString
                    NotAllowedTag1 = dr2("NotAllowedTag").ToString
                    SubMenu1 = dr2("SubMenu").ToString
                    AllowedKeyword1 = dr2("AllowedKeyword")
                    NotAllowedKeyword1 = dr2("NotAllowedKeyword")
                    ' The remote flag is normalised to the string "1" or "0" before the comparison
                    ' below, so the dictionary's DynamicActivee value must be in that same form to
                    ' count as a match.
                    If DynamicActive1 = True Then
                        DynamicActive1 = 1
                    Else
                        DynamicActive1 = 0
                    End If

                    ' A row is listed only when every compared field is equal. AllowedAmt,
                    ' NotAllowedAmt and the regex fields are not compared; `count` grows for every
                    ' row read.
                    If UssdApp1 = UssdApp And AppType1 = AppType And SMSFormat = SMSFormat1 And PauseVal = Pause1 And SMSFrom = SMSFrom1 And AmtTag = AmtTag1 And MenuTagVal = MenuTag1 And OfferFormatVal = OfferFormat1 And DynamicActive = DynamicActive1 And NotAllowedTag = NotAllowedTag1 And SubMenu = SubMenu1 And AllowedKeyword = AllowedKeyword1 And NotAllowedKeyword = NotAllowedKeyword1 Then
                        str = str & "ClientName : " & dr2("ccode").ToString & ", Circle: " & dr2("circle").ToString() & vbNewLine
                    End If
                    count = count + 1
                End While
                dr2.Close()
            Catch ex As Exception
                MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
                con1.Close()
                Exit Sub
            End Try
            Try
                Dim CCode As String = ""
                Dim CName As String = ""
                ' Client name and code come from the common application-data registry key, and
                ' they fill the first two columns of the uploaded row.
                CName = Application.CommonAppDataRegistry.GetValue("CName")
                CCode = Application.CommonAppDataRegistry.GetValue("CC")
                ' With no identical remote row the entry is inserted at once; otherwise the listed
                ' clients are shown and the user is asked. A Yes runs the same insert as this
                ' branch.
                If str = "" Then
                    ' Positional insert of 19 values: client code, name, circle and timestamp come
                    ' first, and the two literal '*' values fill the positions after submenu.
                    Dim cmd As MySqlCommand = New MySqlCommand("insert into ussdstksetting values(@cc,@cname,@circle,@datee,@app,@type,@smsformat,@smsfrom,@pause,@amttag,@menutag,@offerformat,@dyn,@notallowed,@submenu,'*','*',@allowedkw,@notallowedkw)", con1)
                    cmd.Parameters.AddWithValue("@cc", CCode)
                    cmd.Parameters.AddWithValue("@cname", CName)
                    cmd.Parameters.AddWithValue("@circle", cmbCircle.Text.Trim())
                    ' The timestamp is sent as text in "yyyy-MM-dd HH:mm:ss" form, e.g. 2:05 pm
                    ' gives "14:05:00".
                    cmd.Parameters.AddWithValue("@datee", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@app", cmbsimapp1.Text)
                    cmd.Parameters.AddWithValue("@type", cmbapptype1.Text)
                    cmd.Parameters.AddWithValue("@smsformat", SMSFormat)
                    cmd.Parameters.AddWithValue("@smsfrom", SMSFrom)
                    cmd.Parameters.AddWithValue("@pause", PauseVal)
                    cmd.Parameters.AddWithValue("@amttag", AmtTag)
                    cmd.Parameters.AddWithValue("@menutag", MenuTagVal)
                    cmd.Parameters.AddWithValue("@offerformat", OfferFormatVal)
                    ' CBool accepts the dictionary's flag text and the result is stored as 1 or 0.
                    cmd.Parameters.AddWithValue("@dyn", If(CBool(DynamicActive), 1, 0))
                    cmd.Parameters.AddWithValue("@notallowed", NotAllowedTag)
                    cmd.Parameters.AddWithValue("@submenu", SubMenu)
                    cmd.Parameters.AddWithValue("@allowedkw", AllowedKeyword)
                    cmd.Parameters.AddWithValue("@notallowedkw", NotAllowedKeyword)
                    ' 14400 seconds allows the insert up to four hours on the remote connection.
                    cmd.CommandTimeout = 14400
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Uploaded")
                Else
                    Dim result As String = MessageBox.Show(str, "Record Already Exist,Do u Want to Update?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If result = DialogResult.Yes Then
                        Dim cmd As MySqlCommand = New MySqlCommand("insert into ussdstksetting values(@cc,@cname,@circle,@datee,@app,@type,@smsformat,@smsfrom,@pause,@amttag,@menutag,@offerformat,@dyn,@notallowed,@submenu,'*','*',@allowedkw,@notallowedkw)", con1)
                        cmd.Parameters.AddWithValue("@cc", CCode)
                        cmd.Parameters.AddWithValue("@cname", CName)
                        cmd.Parameters.AddWithValue("@circle", cmbCircle.Text.Trim())
                        cmd.Parameters.AddWithValue("@datee", Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                        cmd.Parameters.AddWithValue("@app", cmbsimapp1.Text)
                        cmd.Parameters.AddWithValue("@type", cmbapptype1.Text)
                        cmd.Parameters.AddWithValue("@smsformat", SMSFormat)
                        cmd.Parameters.AddWithValue("@smsfrom", SMSFrom)
                        cmd.Parameters.AddWithValue("@pause", PauseVal)
                        cmd.Parameters.AddWithValue("@amttag", AmtTag)
                        cmd.Parameters.AddWithValue("@menutag", MenuTagVal)
                        cmd.Parameters.AddWithValue("@offerformat", OfferFormatVal)
                        cmd.Parameters.AddWithValue("@dyn", If(CBool(DynamicActive), 1, 0))
                        cmd.Parameters.AddWithValue("@notallowed", NotAllowedTag)
                        cmd.Parameters.AddWithValue("@submenu", SubMenu)
                        cmd.Parameters.AddWithValue("@allowedkw", AllowedKeyword)
                        cmd.Parameters.AddWithValue("@notallowedkw", NotAllowedKeyword)
                        cmd.CommandTimeout = 14400
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Uploaded")
                    End If
                End If
            Catch ex As Exception
                MsgBox("Error while Uploading Data " & ex.Message & ex.StackTrace)
            End Try
        End If
        ' The remote connection is also closed when the dictionary lookup misses. The fetch-error
        ' path closes it before exiting.
        con1.Close()
    End Sub

    ''' <summary>
    ''' Shows the password panel with an empty entry box and no error text.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        PanelWalkinPwd.Visible = True
        txtWalkInPword.Text = ""
        lblWalkInWrong.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the download box with an empty result grid and fills the application and setting-name
    ''' lists from the local table; cmbapptype2 is blanked so a type must be chosen again.
    ''' </summary>
    Private Sub btnDwnld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwnld.Click

        Dim al As New List(Of String)
        Dim al1 As New List(Of String)
        GroupBox1.Visible = True
        dgvSetting.Rows.Clear()
        cmbapptype2.Text = ""

        Dim cmd1 As New MySqlCommand("select distinct(ussdapplication) as sapp from ussdstksetting order by ussdapplication", frmcon1)
        Dim dr1 As MySqlDataReader = cmd1.ExecuteReader()
        While dr1.Read
            al.Add(dr1("sapp").ToString())
        End While
        dr1.Close()
        cmbsimapp2.Items.Clear()
        cmbsimapp2.Items.AddRange(al.ToArray())

        Dim cmd As New MySqlCommand("select distinct(settingname) as sett from ussdstksetting order by settingname", frmcon1)
        Dim dr As MySqlDataReader = cmd.ExecuteReader()
        While dr.Read
            al1.Add(dr("sett").ToString())
        End While
        dr.Close()
        cmbSettingName2.Items.Clear()
        cmbSettingName2.Items.AddRange(al1.ToArray())


    End Sub

    ''' <summary>
    ''' The upload panel opens only when the typed text equals pw exactly. Editing is switched off
    ''' and the upload lists are filled from the local table; a mismatch only shows the error label.
    ''' </summary>
    Private Sub btnWalkInEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWalkInEnter.Click
        Dim pw = "CHANGE_ME_UPLOAD_PASSWORD"
        If txtWalkInPword.Text = pw Then
            PanelWalkinPwd.Visible = False
            Panel1.Visible = True
            EnableText(False)
            btnUpload.Visible = False
            Dim al As New List(Of String)
            Dim al1 As New List(Of String)
            Dim cmd1 As New MySqlCommand("select distinct(ussdapplication) as sapp from ussdstksetting order by ussdapplication", frmcon1)
            Dim dr1 As MySqlDataReader = cmd1.ExecuteReader()
            While dr1.Read
                al.Add(dr1("sapp").ToString())
            End While
            dr1.Close()
            cmbsimapp1.Items.Clear()
            cmbsimapp1.Items.AddRange(al.ToArray())

            Dim cmd As New MySqlCommand("select distinct(settingname) as sett from ussdstksetting order by settingname", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            While dr.Read
                al1.Add(dr("sett").ToString())
            End While
            dr.Close()
            cmbSettingName1.Items.Clear()
            cmbSettingName1.Items.AddRange(al1.ToArray())
        Else
            lblWalkInWrong.Text = "Wrong Password"
        End If
    End Sub

    Private Sub btnWalkInClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWalkInClose.Click
        PanelWalkinPwd.Visible = False
    End Sub

    ''' <summary>
    ''' Puts a 14x14 "SelectAll" box over the header of column 0, where row index -1 means the
    ''' header cell. It also wires the handlers that keep the box and the row check boxes in step.
    ''' </summary>
    Private Sub AddSelectAllCheckBox(ByVal theDataGridView As DataGridView)

        Dim theSelectAllCheckBox As New CheckBox

        theSelectAllCheckBox.Name = "SelectAll"
        theSelectAllCheckBox.Size = New Size(14, 14)

        ' Place the CheckBox on the cell containing the header text.
        Dim theHeaderCellLocation As Rectangle = theDataGridView.GetCellDisplayRectangle(0, -1, True)
        ' Centres the box in the header cell. For example, a header at X=40 with width 50 gives X
        ' = 40 + (50 - 14) / 2 = 58.
        theSelectAllCheckBox.Location = New System.Drawing.Point(theHeaderCellLocation.Location.X + (theHeaderCellLocation.Width - theSelectAllCheckBox.Width) / 2, theHeaderCellLocation.Location.Y + (theHeaderCellLocation.Height - theSelectAllCheckBox.Height) / 2)

        ' Change the background and make it seem as if the header is not special.
        theSelectAllCheckBox.BackColor = Color.White

        ' The box must be a child control of the grid, because HeaderCheckBox_Click finds the grid
        ' through Parent and DataGridView_CellChecked finds the box by the name "SelectAll".
        theDataGridView.Controls.Add(theSelectAllCheckBox)

        AddHandler theSelectAllCheckBox.Click, AddressOf HeaderCheckBox_Click
        AddHandler theDataGridView.CellValueChanged, AddressOf DataGridView_CellChecked
        AddHandler theDataGridView.CurrentCellDirtyStateChanged, AddressOf DataGridView_CurrentCellDirtyStateChanged

    End Sub

    'Occurs after SelectAllCheckbox was clicked
    Private Sub HeaderCheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Set before the loop so that each cell change below skips the per-row handler, which
        ' would otherwise flip the header box while the rows are still being set.
        _IsSelectAllChecked = True

        Dim theSelectAllCheckBox As CheckBox = CType(sender, CheckBox)
        Dim theDataGridView As DataGridView = CType(theSelectAllCheckBox.Parent, DataGridView)

        ' Sets all CheckBoxes in the Column to the state of theSelectAllCheckBox
        For Each r As DataGridViewRow In theDataGridView.Rows
            r.Cells(0).Value = theSelectAllCheckBox.Checked
        Next

        ' EndEdit commits a cell that was being edited, so it takes the new value too.
        theDataGridView.EndEdit()
        _IsSelectAllChecked = False
    End Sub

    'Handles the Datagrid Cellvalue changes
    Private Sub DataGridView_CellChecked(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim theDataGridView As DataGridView = CType(sender, DataGridView)

        'The HeaderCheckbox was used
        If _IsSelectAllChecked Then
            Return
        End If

        'The changed cell was no CheckboxCell
        If Not e.ColumnIndex = 0 Then
            Return
        End If

        'If unchecked, remove the mark in HeaderCheckbox
        If theDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
            CType(theDataGridView.Controls("SelectAll"), CheckBox).Checked = False
            Return
        End If

        'In case it's checked, check whether there are unchecked CheckBoxen
        Dim theCheckedCheckbox As Boolean = True
        For Each r As DataGridViewRow In theDataGridView.Rows
            If r.Cells(0).Value = False Then
                theCheckedCheckbox = False
                Exit For
            End If
        Next

        'If so, marks the HeaderCheckbox
        CType(theDataGridView.Controls("SelectAll"), CheckBox).Checked = theCheckedCheckbox
    End Sub

    'Occurs after a DataGridView Cell becomes dirty
    Private Sub DataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim theDataGridView As DataGridView = CType(sender, DataGridView)

        'Commits the edit right away when the current cell is a CheckBox cell.
        If TypeOf theDataGridView.CurrentCell Is DataGridViewCheckBoxCell Then
            ' Committing at once makes CellValueChanged fire on the click itself rather than only
            ' when the cell loses focus, so the header box updates immediately.
            theDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    ''' <summary>
    ''' Lists remote rows for the chosen application and type, newest first by datee, in the
    ''' download grid. Column 0 is left for the user's check box, and columns 13 and 14 stay empty.
    ''' </summary>
    Private Sub btnDwn_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwn.Click

        Dim con1 As New MySqlConnection()
        Try
            ' A connection failure is logged to ErrorLogTab in the same way as in btnUp_Click, and
            ' the grid is left unchanged.
            If con1.State = ConnectionState.Closed Then con1.ConnectionString = connectString : con1.Open()
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try
        Try
            dgvSetting.Rows.Clear()
            Dim cmd2 As MySqlCommand = New MySqlCommand("select * from ussdstksetting where lcase(ussdapplication)=@app and lcase(apptype)=@type order by datee desc", con1)
            cmd2.Parameters.AddWithValue("@app", LCase(cmbsimapp2.Text).ToString)
            cmd2.Parameters.AddWithValue("@type", LCase(cmbapptype2.Text).ToString)
            Dim dr2 As MySqlDataReader = cmd2.ExecuteReader
            While dr2.Read
                Dim n As Integer = dgvSetting.Rows.Add()
                dgvSetting.Item(1, n).Value = dr2("ccode")
                dgvSetting.Item(2, n).Value = dr2("circle")
                dgvSetting.Item(3, n).Value = dr2("ussdApplication")
                dgvSetting.Item(4, n).Value = dr2("AppType")
                dgvSetting.Item(5, n).Value = dr2("smsformat")
                dgvSetting.Item(6, n).Value = dr2("smsfrom")
                dgvSetting.Item(7, n).Value = dr2("pausesetting")
                dgvSetting.Item(8, n).Value = dr2("amttag")
                dgvSetting.Item(9, n).Value = dr2("menutag")
                dgvSetting.Item(10, n).Value = dr2("offerformat")
                dgvSetting.Item(11, n).Value = dr2("NotAllowedTag")
                dgvSetting.Item(12, n).Value = dr2("SubMenu")
                dgvSetting.Item(15, n).Value = dr2("AllowedKeyword")
                dgvSetting.Item(16, n).Value = dr2("NotAllowedKeyword")
                dgvSetting.Item(17, n).Value = dr2("Datee")
            End While
            dr2.Close()
            btnDownlaodSetting.Visible = True
        Catch ex As Exception
            MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
        Finally
            con1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes each checked grid row into the local row chosen by cmbsimapp2, cmbapptype2 and
    ''' cmbSettingName2. Every checked row targets that same local row, so with several checked the
    ''' last one in grid order is what remains.
    ''' </summary>
    Private Sub btnDownlaodSetting_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownlaodSetting.Click

        Dim count As Integer = 0
        For i As Integer = 0 To dgvSetting.Rows.Count - 1 Step 1
            ' A row whose check box was never touched is compared as unchecked and is skipped.
            If dgvSetting(0, i).Value = True Then
                Try
                    Dim cmd As MySqlCommand = New MySqlCommand("update ussdstksetting set smsformat=@smsformat,smsfrom=@smsfrom,pausesetting=@pause,amttag=@amttag,menutag=@menutag,offerformat=@offerformat,NotAllowedTag=@notallowed,SubMenu=@submenu,AllowedKeyword=@allowedkw,NotAllowedKeyword=@notallowedkw where ussdapplication=@app and apptype=@type and settingname=@sett", frmcon1)
                    cmd.Parameters.AddWithValue("@smsformat", dgvSetting(5, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@smsfrom", dgvSetting(6, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@pause", dgvSetting(7, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@amttag", dgvSetting(8, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@menutag", dgvSetting(9, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@offerformat", dgvSetting(10, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@notallowed", dgvSetting(11, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@submenu", dgvSetting(12, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@allowedkw", dgvSetting(15, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@notallowedkw", dgvSetting(16, i).Value.ToString)
                    cmd.Parameters.AddWithValue("@app", cmbsimapp2.Text)
                    cmd.Parameters.AddWithValue("@type", cmbapptype2.Text)
                    cmd.Parameters.AddWithValue("@sett", cmbSettingName2.Text)
                    cmd.ExecuteNonQuery()
                    count = count + 1
                    ' The dictionary entry is refreshed after each successful update. An error on
                    ' one row is shown and the loop goes on with the next row.
                    ObjFunction.UpdateUssdStkSettingDict(cmbsimapp2.Text, cmbapptype2.Text, cmbSettingName2.Text)
                Catch ex As Exception
                    MsgBox(ex.Message & ex.StackTrace)
                End Try
            End If
        Next
        ' count counts only successful updates, so the "select at least one" message also appears
        ' when every checked row failed.
        If count = 0 Then
            MsgBox("Select atleast one item to download")
        Else
            MsgBox("Setting Downloaded")
            ShowGrid()
        End If

    End Sub

    ''' <summary>
    ''' Hides the download box and its Download button, which btnDwn_Click shows once a fetch
    ''' succeeds.
    ''' </summary>
    Private Sub btnCancelDownload_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelDownload.Click
        btnDownlaodSetting.Visible = False
        GroupBox1.Visible = False
    End Sub
    ''' <summary>
    ''' Checking the regex flag clears the dynamic flag, so at most one of the two is set.
    ''' Unchecking either box changes nothing, so both may be off.
    ''' </summary>
    Private Sub chkRegex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRegex.CheckedChanged
        If chkRegex.Checked = True Then
            chkDynamic.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of chkRegex_CheckedChanged. Each handler clears the other box only when its own box
    ''' becomes checked, so the pair cannot set each other back and forth.
    ''' </summary>
    Private Sub chkDynamic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDynamic.CheckedChanged
        If chkDynamic.Checked = True Then
            chkRegex.Checked = False
        End If
    End Sub
End Class
