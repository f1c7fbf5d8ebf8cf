''' <summary>
''' Maintains rows of the local ussdsetting table through a grid and a set of input fields, and
''' exchanges settings with a second MySQL database reached through connectString. Load, Cancel and
''' each successful save call ShowGrid to refill the grid and the application combo, while
''' EnableText and EnableButton switch between browse mode (Add, Edit and Delete on, fields off) and
''' edit mode (fields, Save and Cancel on). The context field set by Add or Edit decides whether
''' Save inserts or updates, and flag carries the duplicate result from checkAlready back to Save.
''' Local saves and deletes keep UssdSettingDictionary in step, keyed on the lower-cased setting
''' name, application and type joined by "+". A password-gated panel uploads a dictionary entry to
''' the remote table, and the download group copies checked remote rows over a local row.
''' </summary>
Public Class frmUssdSetting
    ''' <summary>
    ''' Save sets this to False before calling checkAlready, which sets it to True only when a
    ''' matching row exists; Save reads it right after to decide whether to insert.
    ''' </summary>
    Dim flag As Boolean
    ''' <summary>
    ''' Grid row index captured in dgsms_Click; it is negative when the grid has no current row.
    ''' </summary>
    Dim pos As Integer
    ''' <summary>
    ''' Holds "Add" or "Edit"; any other value, including Nothing before either button has been
    ''' pressed, sends Save down the update branch.
    ''' </summary>
    Dim context, s As String
    ''' <summary>
    ''' Both adapters are created inside ShowGrid and disposed and set to Nothing at its end, so
    ''' each refresh builds new ones.
    ''' </summary>
    Dim da1, da2 As MySql.Data.MySqlClient.MySqlDataAdapter
    ''' <summary>
    ''' Fills the grid first, then puts the form into browse mode with the fields locked and Save
    ''' and Cancel off.
    ''' </summary>
    Private Sub frmUssdSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads every ussdsetting row, ordered by application and then type, into dgsms and shows
    ''' the count, for example "12 Records" for twelve rows. It then binds the GlobalService list to
    ''' cmbsimapp, using Service as the value.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim tab, tabsim As New DataTable
            ' If an earlier Fill threw, the dispose lines below were skipped and the old adapters
            ' remain, so these checks reuse them rather than creating new ones.
            If da2 Is Nothing Then
                da2 = New MySql.Data.MySqlClient.MySqlDataAdapter("select * from ussdsetting order by ussdapplication,apptype", frmcon1)
            End If
            If da1 Is Nothing Then
                da1 = New MySql.Data.MySqlClient.MySqlDataAdapter("select Service from GlobalService", frmcon1)
            End If
            da2.Fill(tab)
            lblcount.Text = tab.Rows.Count & " Records"
            dgsms.DataSource = tab
            da1.Fill(tabsim)
            cmbsimapp.DataSource = tabsim
            cmbsimapp.ValueMember = "Service"
            ' Clearing the selection after binding stops the first service from showing as chosen;
            ' cmbapptype is reset the same way.
            cmbsimapp.SelectedIndex = -1

            cmbapptype.SelectedIndex = -1
            ' Releasing the adapters here means the next call recreates them with the same
            ' queries.
            da2.Dispose()
            da2 = Nothing
            da1.Dispose()
            da1 = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    

    ''' <summary>
    ''' Switches all six inputs together; cmdedit_Click then locks the three key combos again.
    ''' </summary>
    Public Sub EnableText(ByVal enable As Boolean)
        cmbapptype.Enabled = enable
        cmbsimapp.Enabled = enable
        cmbSettingName.Enabled = enable
        txtsmsformat.Enabled = enable
        txtsmsfrom.Enabled = enable
        txtPause.Enabled = enable
    End Sub

    ''' <summary>
    ''' Save and Cancel always take the opposite state to Add, Edit and Delete, so False enters edit
    ''' mode and True returns to browse mode.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub

    ''' <summary>
    ''' Only the displayed text is blanked; the combo item lists and cmbsimapp's binding stay in
    ''' place.
    ''' </summary>
    Public Sub ClearText()
        cmbSettingName.Text = ""
        cmbapptype.Text = ""
        cmbsimapp.Text = ""
        txtsmsformat.Clear()
        txtsmsfrom.Clear()
        txtPause.Clear()
    End Sub

    ''' <summary>
    ''' Setting context to "Add" before unlocking the fields makes Save run the duplicate check and
    ''' the insert.
    ''' </summary>
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Edit needs an application already shown, normally filled by a grid click or a setting-name
    ''' choice; otherwise it does nothing. The three key combos are locked because Save's update
    ''' uses them in its WHERE clause, so only format, sender and pause can change.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If cmbsimapp.Text = "" Then
            Exit Sub
        End If
        context = "Edit"
        EnableText(True)
        EnableButton(False)
        cmbsimapp.Enabled = False
        cmbapptype.Enabled = False
        cmbSettingName.Enabled = False

        txtsmsformat.Focus()
    End Sub
    ''' <summary>
    ''' Looks for a row with the same application, type and setting name on the shared frmcon1
    ''' connection. It sets flag only on a match and never clears it, so the caller must reset flag
    ''' before calling.
    ''' </summary>
    Public Sub checkAlready()
        Dim setting As New MySql.Data.MySqlClient.MySqlCommand("select * from ussdsetting where ussdapplication=@ussdapplication and apptype=@apptype and settingname=@settingname ", frmcon1)
        setting.Parameters.AddWithValue("@ussdapplication", cmbsimapp.Text)
        setting.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        setting.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
        Dim rdr1 As MySql.Data.MySqlClient.MySqlDataReader = setting.ExecuteReader
        If rdr1.Read = True Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If
        ' The reader must be closed before Save runs its insert on the same connection, because a
        ' MySQL connection allows only one open reader at a time.
        rdr1.Close()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Requires application and type text; the setting name may be empty. Add runs the duplicate
    ''' check and then the insert, while any other context runs the update. On success it refreshes
    ''' the dictionary entry, clears the fields, returns to browse mode and reloads the grid.
    ''' </summary>
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try

            ' If either field is empty, the handler returns without writing and the form stays in
            ' edit mode.
            If cmbsimapp.Text <> "" And cmbapptype.Text <> "" Then
                Dim scmd As MySql.Data.MySqlClient.MySqlCommand

                If context = "Add" Then
                    flag = False
                    checkAlready()
                    If flag = False Then
                        ' The insert has no column list, so the values must follow the table's
                        ' column order: setting name, application, type, format, sender, pause.
                        scmd = New MySql.Data.MySqlClient.MySqlCommand("insert into ussdsetting values (@settingname,@ussdapplication,@apptype,@smsformat,@smsfrom,@pausesetting) ", frmcon1)
                        scmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                        scmd.Parameters.AddWithValue("@ussdapplication", cmbsimapp.Text)
                        scmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        scmd.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                        scmd.Parameters.AddWithValue("@smsfrom", txtsmsfrom.Text)
                        scmd.Parameters.AddWithValue("@pausesetting", txtPause.Text)
                        scmd.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        ' A duplicate leaves the form in edit mode so the keys can be changed and
                        ' saved again.
                        Exit Sub
                    End If

                Else
                    ' The row is found by the three locked key combos, whose values came from the
                    ' grid or setting lookup.
                    scmd = New MySql.Data.MySqlClient.MySqlCommand("update ussdsetting set smsformat=@smsformat,pausesetting=@pausesetting,smsfrom=@smsfrom where ussdapplication=@ussdapplication and apptype=@apptype and settingname=@settingname ", frmcon1)
                    scmd.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                    scmd.Parameters.AddWithValue("@pausesetting", txtPause.Text)
                    scmd.Parameters.AddWithValue("@smsfrom", txtsmsfrom.Text)
                    scmd.Parameters.AddWithValue("@ussdapplication", cmbsimapp.Text)
                    scmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    scmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                    scmd.ExecuteNonQuery()
                    MsgBox("Record Updated", , "Update Record")

                End If
            Else
                Exit Sub
            End If
            ' Runs before ClearText because its arguments are read from the combos that ClearText
            ' blanks.
            Call ObjFunction.UpdateUssdSettingDict(cmbsimapp.Text, cmbapptype.Text, cmbSettingName.Text)
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()

        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through its own connection built from ConStr instead of the shared frmcon1. It then
    ''' drops the matching dictionary entry and reloads the grid, and Finally closes the connection
    ''' whether or not the delete succeeded.
    ''' </summary>
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim conn As New MySql.Data.MySqlClient.MySqlConnection
        Try
            Dim cmd As MySql.Data.MySqlClient.MySqlCommand
            ' A newly created connection is Closed, so this block runs on every call.
            If conn.State = ConnectionState.Closed Then
                conn.ConnectionString = ConStr
                conn.Open()
            End If
            cmd = New MySql.Data.MySqlClient.MySqlCommand("delete from ussdsetting where ussdapplication=@ussdapplication and apptype=@apptype and settingname=@settingname ", conn)
            cmd.Parameters.AddWithValue("@ussdapplication", cmbsimapp.Text)
            cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
            cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            cmd.ExecuteReader()
            MsgBox("Record Deleted", , "Delete Record")
            ' The key is built as in btnUp_Click; for example, setting "Main", application "AppA"
            ' and type "Bal" give "main+appa+bal". It must be built before ClearText empties these
            ' combos.
            UssdSettingDictionary.Remove(LCase(cmbSettingName.Text) & "+" & LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))
            ClearText()
            ShowGrid()
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Discards any edit, returns to browse mode, reloads the grid and moves focus to a label so no
    ''' input keeps it.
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
    ''' Copies the clicked row into the fields only while Save is disabled, that is in browse mode,
    ''' so a grid click during an edit does not overwrite typed values. Columns 0 to 5 follow the
    ''' table order used by the insert.
    ''' </summary>
    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        If cmdsave.Enabled = False Then
            pos = dgsms.CurrentRowIndex
            If pos < 0 Then Exit Sub
            cmbSettingName.Text = dgsms.Item(pos, 0)
            cmbsimapp.Text = dgsms.Item(pos, 1)
            cmbapptype.Text = dgsms.Item(pos, 2)
            txtsmsformat.Text = dgsms.Item(pos, 3)
            txtsmsfrom.Text = dgsms.Item(pos, 4)
            txtPause.Text = dgsms.Item(pos, 5)

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list of distinct setting names each time it opens, so names saved since the
    ''' last opening appear; clearing first prevents repeated entries.
    ''' </summary>
    Private Sub cmbSettingName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.DropDown
        Try
            Dim list As New List(Of String)
            cmbSettingName.Items.Clear()
            Dim commands As New MySql.Data.MySqlClient.MySqlCommand("SELECT distinct(settingname) as sett from Ussdsetting", frmcon1)
            Dim reader As MySql.Data.MySqlClient.MySqlDataReader = commands.ExecuteReader
            While reader.Read
                list.Add(reader("sett").ToString)
            End While
            reader.Close()
            cmbSettingName.Items.AddRange(list.ToArray)
        Catch ex As Exception
            MsgBox(ex.Message.ToCharArray)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the other fields from one row carrying the chosen name. Because the query uses limit 1
    ''' without ORDER BY, the row is not fixed when several rows share that name.
    ''' </summary>
    Private Sub cmbSettingName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.SelectedIndexChanged
        Try
            Dim commands As New MySql.Data.MySqlClient.MySqlCommand("SELECT * from ussdsetting where settingname=@settingname limit 1", frmcon1)
            commands.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            Dim reader As MySql.Data.MySqlClient.MySqlDataReader = commands.ExecuteReader
            If reader.Read = True Then
                cmbsimapp.Text = reader("UssdApplication").ToString
                cmbapptype.Text = reader("AppType").ToString
                txtsmsformat.Text = reader("SMSFormat").ToString
                txtsmsfrom.Text = reader("SMSFrom").ToString
                txtPause.Text = reader("PauseSetting").ToString
            End If
            reader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#Region "Upload Ussd Setting"

    ''' <summary>
    ''' Opens the password panel with an empty entry and no leftover error text.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        PanelWalkinPwd.Visible = True
        txtWalkInPword.Text = ""
        lblWalkInWrong.Text = ""

    End Sub

    ''' <summary>
    ''' Opens the remote connection; if that fails, it logs to ErrorLogTab and returns with no
    ''' message. It acts only when the dictionary holds the entry for the upload combos' key. In
    ''' that case it reads remote rows with the same application and type and collects the client
    ''' code and circle of rows whose format, sender and pause also match. With no matches it
    ''' inserts at once; with matches it lists them and inserts only after Yes.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim bizcon As New MySql.Data.MySqlClient.MySqlConnection
        Dim mycmd As MySql.Data.MySqlClient.MySqlCommand
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader
        Dim currectrecord As New DictUssdSetting
        Dim cnt As Integer = 0
        Try
            If bizcon.State = ConnectionState.Closed Then
                bizcon.ConnectionString = connectString
                bizcon.Open()
            End If

        Catch ex As Exception
            ' Insert(0, ...) puts the newest text first, and the separator, inserted second, ends
            ' up above its message.
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")

            Exit Sub
        End Try

        Dim recordAlready_list As String
        If UssdSettingDictionary.ContainsKey(LCase(cmbSettingName1.Text) & "+" & LCase(cmbsimapp1.Text) & "+" & LCase(cmbapptype1.Text)) Then
            currectrecord = CType(UssdSettingDictionary.Item((LCase(cmbSettingName1.Text) & "+" & LCase(cmbsimapp1.Text) & "+" & LCase(cmbapptype1.Text))), DictUssdSetting)
            recordAlready_list = ""
            Dim cr_setting As String = (LCase(currectrecord.UssdApplicationn))
            Dim cr_type As String = (LCase(currectrecord.AppTypee))
            Dim smsformatt As String = currectrecord.SMSFormatt
            Dim smsfromm As String = currectrecord.SMSFromm
            Dim appName, type, smsf, smsfrm, pause As String
            Dim Pausee As String = currectrecord.PauseSettingg
            Dim sq As String
            Try

                ' Lower-casing both sides makes application and type match regardless of case.
                sq = "select * from ussdsetting where lcase(ussdapplication)=@ussdapplication and lcase(apptype)=@apptype"
                mycmd = New MySql.Data.MySqlClient.MySqlCommand(sq, bizcon)
                mycmd.Parameters.AddWithValue("@ussdapplication", LCase(cr_setting))
                mycmd.Parameters.AddWithValue("@apptype", LCase(cr_type))
                reader = mycmd.ExecuteReader
                While reader.Read
                    appName = LCase(reader("ussdapplication")).ToString
                    type = LCase(reader("apptype")).ToString
                    pause = (reader("pausesetting")).ToString
                    smsf = (reader("smsformat")).ToString
                    smsfrm = (reader("smsfrom")).ToString
                    ' Application and type are compared lower-cased, but format, sender and pause
                    ' must match exactly. For example, a remote pause of "05" against a local "5"
                    ' is not listed as existing.
                    If appName = cr_setting And type = cr_type And smsformatt = smsf And pause = Pausee And smsfromm = smsfrm Then
                        recordAlready_list = recordAlready_list & "ClientName : " & reader("ccode").ToString & ", Circle: " & reader("circle").ToString & vbNewLine
                    End If
                    cnt = cnt + 1
                End While
                reader.Close()
            Catch ex As Exception
                MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
                ' If the read fails, the connection is released and nothing is uploaded.
                bizcon.Dispose()
                Exit Sub
            End Try
            Try

                Dim clientCode As String = ""
                Dim ClientName As String = ""
                ' The client name and code come from the CName and CC values in the common
                ' application-data registry key and label the uploaded row.
                ClientName = Application.CommonAppDataRegistry.GetValue("CName")
                clientCode = Application.CommonAppDataRegistry.GetValue("CC")
                Dim answer As String
                If recordAlready_list = "" Then
                    ' Nine values with no column list, so the remote table's columns must run
                    ' ccode, client name, circle, date, application, type, format, sender, pause.
                    ' The timeout of 14400 seconds allows four hours.
                    mycmd = New MySql.Data.MySqlClient.MySqlCommand("insert into ussdsetting values(@ccode,@clientname,@circle,@datee,@ussdapplication,@apptype,@smsformat,@smsfrom,@pausesetting)", bizcon)
                    mycmd.Parameters.AddWithValue("@ccode", clientCode)
                    mycmd.Parameters.AddWithValue("@clientname", ClientName)
                    mycmd.Parameters.AddWithValue("@circle", cmbCircle.Text.Trim)
                    mycmd.Parameters.AddWithValue("@datee", Convert.ToDateTime(Now()).ToString("yyyy-MM-dd HH:mm:ss"))
                    mycmd.Parameters.AddWithValue("@ussdapplication", cmbsimapp1.Text)
                    mycmd.Parameters.AddWithValue("@apptype", cmbapptype1.Text)
                    mycmd.Parameters.AddWithValue("@smsformat", smsformatt)
                    mycmd.Parameters.AddWithValue("@smsfrom", smsfromm)
                    mycmd.Parameters.AddWithValue("@pausesetting", Pausee)
                    mycmd.CommandTimeout = 14400
                    mycmd.ExecuteNonQuery()
                    MsgBox("Record Uploaded")
                Else
                    ' The body lists the matching clients. Yes runs the same insert as the branch
                    ' above, which adds a new row and leaves the listed ones as they are.
                    answer = MessageBox.Show(recordAlready_list, "Record Already Exist,Do u Want to Update?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If answer = vbYes Then
                        mycmd = New MySql.Data.MySqlClient.MySqlCommand("insert into ussdsetting values(@ccode,@clientname,@circle,@datee,@ussdapplication,@apptype,@smsformat,@smsfrom,@pausesetting)", bizcon)
                        mycmd.Parameters.AddWithValue("@ccode", clientCode)
                        mycmd.Parameters.AddWithValue("@clientname", ClientName)
                        mycmd.Parameters.AddWithValue("@circle", cmbCircle.Text.Trim)
                        mycmd.Parameters.AddWithValue("@datee", Convert.ToDateTime(Now()).ToString("yyyy-MM-dd HH:mm:ss"))
                        mycmd.Parameters.AddWithValue("@ussdapplication", cmbsimapp1.Text)
                        mycmd.Parameters.AddWithValue("@apptype", cmbapptype1.Text)
                        mycmd.Parameters.AddWithValue("@smsformat", smsformatt)
                        mycmd.Parameters.AddWithValue("@smsfrom", smsfromm)
                        mycmd.Parameters.AddWithValue("@pausesetting", Pausee)
                        mycmd.CommandTimeout = 14400
                        mycmd.ExecuteNonQuery()
                        MsgBox("Record Uploaded")
                    End If

                End If
            Catch ex As Exception
                MsgBox("Error while Uploading Data " & ex.Message & ex.StackTrace)
            End Try

        End If
        ' Reached after the upload attempt or when the key is missing from the dictionary;
        ' disposing closes the remote connection.
        bizcon.Dispose()
    End Sub

    ''' <summary>
    ''' Reverses btnWalkInEnter_Click by hiding the upload panel and showing the Upload button
    ''' again.
    ''' </summary>
    Private Sub btncancelPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancelPanel.Click
        Panel1.Visible = False
        btnUpload.Visible = True
    End Sub
#End Region

    ''' <summary>
    ''' Shows the download group with an empty grid, and fills its application and setting-name
    ''' combos with distinct values from the local table, read through frmcon1.
    ''' </summary>
    Private Sub btnDwnld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwnld.Click
        Dim applist As New List(Of String)
        Dim settingList As New List(Of String)

        GroupBox1.Visible = True
        dgvSetting.Rows.Clear()
        Dim commands As New MySql.Data.MySqlClient.MySqlCommand("select distinct(ussdapplication) as sapp from ussdsetting order by ussdapplication", frmcon1)
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader = commands.ExecuteReader
        While reader.Read
            applist.Add(reader("sapp").ToString)
        End While
        reader.Close()
        cmbsimapp2.Items.Clear()
        cmbsimapp2.Items.AddRange(applist.ToArray)
        Dim commands1 As New MySql.Data.MySqlClient.MySqlCommand("select distinct(settingname) as sett from ussdsetting order by settingname", frmcon1)
        Dim reader1 As MySql.Data.MySqlClient.MySqlDataReader = commands1.ExecuteReader
        While reader1.Read
            settingList.Add(reader1("sett").ToString)
        End While
        reader1.Close()
        cmbSettingName2.Items.Clear()
        cmbSettingName2.Items.AddRange(settingList.ToArray)

    End Sub

    ''' <summary>
    ''' The typed text is compared with a fixed string. On a match, the password panel gives way to
    ''' the upload panel, the main fields are locked, the Upload button is hidden, and the upload
    ''' combos are filled from the local table. On a mismatch the panel stays open and shows "Wrong
    ''' Password".
    ''' </summary>
    Private Sub btnWalkInEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWalkInEnter.Click
        Dim pasnd1 As String
        pasnd1 = "CHANGE_ME_UPLOAD_PASSWORD"
        If txtWalkInPword.Text = pasnd1 Then
            PanelWalkinPwd.Visible = False
            Panel1.Visible = True
            EnableText(False)
            btnUpload.Visible = False

            Dim applist As New List(Of String)
            Dim settingList As New List(Of String)

            Dim commands As New MySql.Data.MySqlClient.MySqlCommand("select distinct(ussdapplication) as sapp from ussdsetting order by ussdapplication", frmcon1)
            Dim reader As MySql.Data.MySqlClient.MySqlDataReader = commands.ExecuteReader
            While reader.Read
                applist.Add(reader("sapp").ToString)
            End While
            reader.Close()
            cmbsimapp1.Items.Clear()
            cmbsimapp1.Items.AddRange(applist.ToArray)
            Dim commands1 As New MySql.Data.MySqlClient.MySqlCommand("select distinct(settingname) as sett from ussdsetting order by settingname", frmcon1)
            Dim reader1 As MySql.Data.MySqlClient.MySqlDataReader = commands1.ExecuteReader
            While reader1.Read
                settingList.Add(reader1("sett").ToString)
            End While
            reader1.Close()
            cmbSettingName1.Items.Clear()
            cmbSettingName1.Items.AddRange(settingList.ToArray)

        Else
            lblWalkInWrong.Text = "Wrong Password"
        End If
    End Sub

    ''' <summary>
    ''' Closes the password panel without changing the main form's mode.
    ''' </summary>
    Private Sub btnWalkInClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWalkInClose.Click
        PanelWalkinPwd.Visible = False
    End Sub

#Region "Select All for Datgrid USSD Setting"

    ''' <summary>
    ''' Centres a 14 by 14 check box over the header of column 0, using row -1 to get the header
    ''' rectangle. For example, a header at x 40 and 30 wide gives x = 40 + (30 - 14) / 2 = 48. It
    ''' then wires the header click, the value change and the dirty-state handlers.
    ''' </summary>
    Private Sub AddSelectAllCheckBox(ByVal theDataGridView As DataGridView)
        '' Add CheckBox
        Dim cb As CheckBox = New CheckBox()
        cb.Name = "SelectAll"
        cb.Size = New Size(14, 14)

        '' Get position of 1st column header
        Dim rect As Rectangle = theDataGridView.GetCellDisplayRectangle(0, -1, True)

        '' Align CheckBox with column header
        cb.Location = New Point(rect.Location.X + (rect.Width - cb.Width) / 2, rect.Location.Y + (rect.Height - cb.Height) / 2)
        cb.BackColor = Color.White
        theDataGridView.Controls.Add(cb)

        '' Add Handlers
        AddHandler cb.Click, AddressOf HeaderCheckBox_Click
        AddHandler theDataGridView.CellValueChanged, AddressOf DataGridView_CellChecked
        AddHandler theDataGridView.CurrentCellDirtyStateChanged, AddressOf DataGridView_CurrentCellDirtyStateChanged
    End Sub

    ''' <summary>
    ''' Copies the header box's state into column 0 of every row. While the loop runs,
    ''' _IsSelectAllChecked stops DataGridView_CellChecked from re-evaluating the header for each
    ''' row. EndEdit commits the last change before the flag is cleared.
    ''' </summary>
    Private Sub HeaderCheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        _IsSelectAllChecked = True

        Dim box As CheckBox = CType(sender, CheckBox)
        Dim theDataGridView As DataGridView = CType(box.Parent, DataGridView)

        For Each row As DataGridViewRow In theDataGridView.Rows
            row.Cells(0).Value = box.Checked
        Next

        theDataGridView.EndEdit()
        _IsSelectAllChecked = False
    End Sub

    ''' <summary>
    ''' True only while HeaderCheckBox_Click is setting every row.
    ''' </summary>
    Private _IsSelectAllChecked As Boolean

    ''' <summary>
    ''' Keeps the header box in step with the rows. Unchecking any row clears it, and checking a row
    ''' sets it only if every row is now checked; for example, checking the third of three rows when
    ''' the other two are checked ticks the header.
    ''' </summary>
    Private Sub DataGridView_CellChecked(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim theDataGridView As DataGridView = CType(sender, DataGridView)
        If _IsSelectAllChecked Then Exit Sub

        If e.ColumnIndex = 0 Then

            If theDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
                ' At least one checkbox is now unchecked; uncheck header
                CType(theDataGridView.Controls("SelectAll"), CheckBox).Checked = False
            Else
                ' Checking a checkbox, so check if all checkboxes are checked
                Dim isAllChecked As Boolean = True
                For Each row As DataGridViewRow In theDataGridView.Rows
                    If row.Cells(0).Value = False Then
                        isAllChecked = False
                        Exit For
                    End If
                Next
                CType(theDataGridView.Controls("SelectAll"), CheckBox).Checked = isAllChecked
            End If

        End If
    End Sub

    ''' <summary>
    ''' A check-box cell raises CellValueChanged only after its edit is committed. Committing as
    ''' soon as the cell turns dirty makes each click reach DataGridView_CellChecked at once instead
    ''' of when the cell loses focus.
    ''' </summary>
    Private Sub DataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim theDataGridView As DataGridView = CType(sender, DataGridView)
        If TypeOf theDataGridView.CurrentCell Is DataGridViewCheckBoxCell Then
            theDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Hides the download group and the button that applies downloaded rows.
    ''' </summary>
    Private Sub btnCancelDownload_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelDownload.Click
        GroupBox1.Visible = False
        btnDownlaodSetting.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the remote connection, logging to ErrorLogTab and returning on failure. It then lists
    ''' remote rows for the chosen application and type, matched case-insensitively and newest datee
    ''' first, in columns 1 to 8, leaving column 0 for the row check box. The apply button appears
    ''' only after a read that did not throw.
    ''' </summary>
    Private Sub btnDwn_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwn.Click
        Dim bizcon As New MySql.Data.MySqlClient.MySqlConnection
        Dim mycmd As MySql.Data.MySqlClient.MySqlCommand
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader
        Try
            If bizcon.State = ConnectionState.Closed Then
                bizcon.ConnectionString = connectString
                bizcon.Open()
            End If

        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")

            Exit Sub
        End Try
        Try
            ' Clearing first stops repeated fetches from stacking rows.
            dgvSetting.Rows.Clear()
            Dim cms As String

            cms = "select * from ussdsetting where lcase(ussdapplication)=@ussdapplication and lcase(apptype)=@apptype order by datee desc"
            mycmd = New MySql.Data.MySqlClient.MySqlCommand(cms, bizcon)
            mycmd.Parameters.AddWithValue("@ussdapplication", LCase(cmbsimapp2.Text).ToString)
            mycmd.Parameters.AddWithValue("@apptype", LCase(cmbapptype2.Text).ToString)
            reader = mycmd.ExecuteReader
            While reader.Read
                Dim rowIndex As Integer = dgvSetting.Rows.Add()
                dgvSetting.Item(1, rowIndex).Value = reader("ccode")
                dgvSetting.Item(2, rowIndex).Value = reader("circle")
                dgvSetting.Item(3, rowIndex).Value = reader("ussdApplication")
                dgvSetting.Item(4, rowIndex).Value = reader("AppType")
                dgvSetting.Item(5, rowIndex).Value = reader("smsformat")
                dgvSetting.Item(6, rowIndex).Value = reader("smsfrom")
                dgvSetting.Item(7, rowIndex).Value = reader("pausesetting")
                dgvSetting.Item(8, rowIndex).Value = reader("Datee")
            End While
            reader.Close()
            btnDownlaodSetting.Visible = True

        Catch ex As Exception
            MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
        End Try
        bizcon.Dispose()
    End Sub

    ''' <summary>
    ''' For each checked row, updates the local row whose application, type and setting name equal
    ''' the download combos, then refreshes that dictionary entry. Every checked row targets the
    ''' same local row, so the last checked row in grid order wins; if rows 0 and 2 are checked, row
    ''' 2's values remain. Scount counts updates that did not throw.
    ''' </summary>
    Private Sub btnDownlaodSetting_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownlaodSetting.Click
        Dim Scount As Integer = 0

        Dim scmd As MySql.Data.MySqlClient.MySqlCommand

        For i = 0 To dgvSetting.Rows.Count - 1
            If dgvSetting.Item(0, i).Value = True Then
                Try

                    scmd = New MySql.Data.MySqlClient.MySqlCommand("update ussdsetting set smsformat=@smsformat,smsfrom=@smsfrom,pausesetting=@pausesetting where ussdapplication=@ussdapplication and apptype=@apptype and settingname=@settingname", frmcon1)
                    scmd.Parameters.AddWithValue("@smsformat", dgvSetting.Item(5, i).Value.ToString)
                    scmd.Parameters.AddWithValue("@smsfrom", dgvSetting.Item(6, i).Value.ToString)
                    scmd.Parameters.AddWithValue("@pausesetting", dgvSetting.Item(7, i).Value.ToString)
                    scmd.Parameters.AddWithValue("@ussdapplication", cmbsimapp2.Text)
                    scmd.Parameters.AddWithValue("@apptype", cmbapptype2.Text)
                    scmd.Parameters.AddWithValue("@settingname", cmbSettingName2.Text)
                    scmd.ExecuteNonQuery()
                    Scount = Scount + 1
                    Call ObjFunction.UpdateUssdSettingDict(cmbsimapp2.Text, cmbapptype2.Text, cmbSettingName2.Text)
                Catch ex As Exception
                    MsgBox(ex.Message & ex.StackTrace)
                End Try
            End If
        Next
        ' Scount is also zero when every checked row's update threw, so this prompt appears in
        ' that case as well.
        If Scount = 0 Then
            MsgBox("Select atleast one item to download")

        Else
            MsgBox("Setting Downloaded")
            ' Reloads the local grid so the copied values show.
            ShowGrid()
        End If
    End Sub


End Class
