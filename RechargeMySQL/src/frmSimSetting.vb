' Keeps the simsetting table in step with a Windows Forms screen: a grid of every row, add, edit
' and delete through text fields, and two extra flows that push a setting to a database reached
' through connectString and pull rows from it back into local rows. Grid loads, saves, lookups and
' pulled updates run on the shared connection frmcon1, which this form never opens, so it must
' already be open. Delete and the remote steps open their own connections. The fields context and
' flag carry state from the Add and Edit buttons through checkAlready to cmdsave_Click.
' EnableButton switches between browse and edit mode, and cmdsave.Enabled is the mode flag that
' dgsim_Click reads.
Imports MySql.Data.MySqlClient
Imports Microsoft.Win32
Imports System.Runtime.InteropServices.Marshal
Public Class frmSimSetting
    ''' <summary>
    ''' Set to True by checkAlready when a row with the same three key values exists; cmdsave_Click
    ''' resets it to False before the check and reads it afterwards.
    ''' </summary>
    Dim flag As Boolean
    ''' <summary>
    ''' Row index taken from dgsim in dgsim_Click; -1 when the grid has no current row.
    ''' </summary>
    Dim pos As Integer
    ''' <summary>
    ''' "Add" or "Edit", set by the buttons; cmdsave_Click runs the update branch for any value
    ''' other than "Add", including the unset value.
    ''' </summary>
    Dim context As String
    Dim s As String
    ''' <summary>
    ''' Created in ShowGrid only when Nothing, and disposed and reset at the end of a successful
    ''' ShowGrid, so each load normally builds fresh adapters; after an exception midway they are
    ''' kept and reused.
    ''' </summary>
    Private da1 As MySqlDataAdapter
    Private da2 As MySqlDataAdapter

    ''' <summary>
    ''' True only while HeaderCheckBox_Click sets every row, so DataGridView_CellChecked skips those
    ''' per-cell events instead of recomputing the header checkbox once per row.
    ''' </summary>
    Private _IsSelectAllChecked As Boolean

    ''' <summary>
    ''' Edit mode turns all six inputs on; cmdedit_Click then turns the three key fields off again.
    ''' </summary>
    Public Sub EnableText(ByVal enable As Boolean)
        cmbSettingName.Enabled = enable
        cmbapptype.Enabled = enable
        cmbsimapp.Enabled = enable
        txtsender.Enabled = enable
        txtPause.Enabled = enable
        txtStk.Enabled = enable
    End Sub
    ''' <summary>
    ''' True gives browse mode (add, edit, delete on; save, cancel off) and False gives edit mode,
    ''' the exact reverse.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not (enable)
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not (enable)
    End Sub
    Public Sub ClearText()
        cmbSettingName.Text = ""
        cmbapptype.Text = ""
        cmbsimapp.Text = ""
        txtsender.Clear()
        txtPause.Clear()
        txtStk.Clear()
    End Sub
  
    ''' <summary>
    ''' Starts in browse mode with a filled grid and locked fields.
    ''' </summary>
    Private Sub frmSimSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads every simsetting row, sorted by sim application and then app type, into dgsim. Fills
    ''' the cmbsimapp list from GlobalService and updates the record count label.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            Dim dtServ As New DataTable
            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from simsetting order by simapplication,apptype", frmcon1)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon1)
            End If
            da1.Fill(dtServ)
            da2.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgsim.DataSource = dt
            ' Binding a data source selects its first item, so the index is reset to -1 below to
            ' leave the combo empty until the user picks.
            cmbsimapp.DataSource = dtServ
            cmbsimapp.ValueMember = "Service"
            cmbsimapp.SelectedIndex = -1
            cmbapptype.SelectedIndex = -1
            ' The adapters are released here so the next call recreates them; the checks above
            ' only matter when a previous call failed before reaching this point.
            da2.Dispose()
            da2 = Nothing
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Blank form in edit mode; cmdsave_Click sees "Add" and runs the duplicate check and insert.
    ''' </summary>
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
    End Sub

    ''' <summary>
    ''' Runs only when a row has been loaded into the fields. The setting name, sim application and
    ''' app type are locked because the update's WHERE clause uses them, so only sender, pause and
    ''' stk can change.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If cmbsimapp.Text <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            cmbSettingName.Enabled = False
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtsender.Focus()
        End If
    End Sub

  
    ''' <summary>
    ''' Copies the clicked row into the fields only in browse mode, so a click during add or edit
    ''' cannot overwrite what is being typed.
    ''' </summary>
    Private Sub dgsim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsim.Click
        If cmdsave.Enabled = False Then
            pos = dgsim.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Columns 0 to 5 are read in the same order as the insert in cmdsave_Click lists its
            ' values: setting name, sim application, app type, sender, pause, stk.
            cmbSettingName.Text = dgsim.Item(pos, 0)
            cmbsimapp.Text = dgsim.Item(pos, 1)
            cmbapptype.Text = dgsim.Item(pos, 2)
            txtsender.Text = dgsim.Item(pos, 3)
            txtPause.Text = dgsim.Item(pos, 4)
            txtStk.Text = dgsim.Item(pos, 5)
        End If
    End Sub
    ''' <summary>
    ''' Deletes the row whose three key values match the fields, on its own connection built from
    ''' ConStr. The Finally block closes it on success and failure alike, and closing an already
    ''' closed ADO.NET connection does nothing.
    ''' </summary>
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim frmcon As New MySqlConnection
        Try
            If frmcon.State = ConnectionState.Closed Then
                frmcon.ConnectionString = ConStr
                frmcon.Open()
            End If
            Dim cmd3 As New MySqlCommand("delete from simsetting where simapplication=@simapp and apptype=@apptype and settingname=@settingname ", frmcon)
            cmd3.Parameters.AddWithValue("@simapp", cmbsimapp.Text)
            cmd3.Parameters.AddWithValue("@apptype", cmbapptype.Text)
            cmd3.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            cmd3.ExecuteReader()
            MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
            ' The dictionary key is the three values lower-cased and joined by "+", so "Day", "X1"
            ' and "Top" give "day+x1+top"; btnUp_Click builds its keys the same way.
            SimSettingDictionary.Remove(LCase(cmbSettingName.Text) & "+" & LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))
            ClearText()
            ShowGrid()
            frmcon.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        Finally
            frmcon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Drops any typed values, returns to browse mode and reloads the grid; focus moves to a label
    ''' so no input keeps it.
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
    ''' Runs on frmcon1 and only ever sets flag to True, never False, so the caller must clear flag
    ''' first. The reader is closed so frmcon1 is free for the insert that follows.
    ''' </summary>
    Sub checkAlready()
        Dim cmd As New MySqlCommand("select * from simsetting where simapplication=@simapp and apptype=@apptype and settingname=@settingname ", frmcon1)
        cmd.Parameters.AddWithValue("@simapp", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
        Dim dr As MySqlDataReader
        dr = cmd.ExecuteReader
        If dr.Read Then
            flag = True
            MsgBox("Record Already Exist.", MsgBoxStyle.OkOnly, "Exist")
        End If
        dr.Close()
    End Sub
    ''' <summary>
    ''' Requires sim application and app type; an empty stk is stored as "*". Add checks for a
    ''' duplicate key and then inserts, while any other context updates the three value columns of
    ''' the locked key. When either required field is blank nothing is written, but the steps after
    ''' the If still run and return to browse mode.
    ''' </summary>
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            If cmbsimapp.Text <> "" And cmbapptype.Text <> "" Then
                If txtStk.Text = "" Then
                    txtStk.Text = "*"
                End If
                If context = "Add" Then
                    flag = False
                    checkAlready()
                    If flag = False Then
                        Dim cmd As New MySqlCommand("insert into simsetting values (@settingname,@simapp,@apptype,@sender,@pause,@stk ) ", frmcon1)
                        cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                        cmd.Parameters.AddWithValue("@simapp", cmbsimapp.Text)
                        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        cmd.Parameters.AddWithValue("@sender", txtsender.Text)
                        ' Val keeps only the leading number of the text, so "12abc" is stored as
                        ' "12" and "abc" as "0"; the update branch stores the pause text
                        ' unchanged.
                        cmd.Parameters.AddWithValue("@pause", CStr(Val(txtPause.Text)))
                        cmd.Parameters.AddWithValue("@stk", txtStk.Text.Trim)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                    Else
                        ' Leaving here on a duplicate keeps the form in edit mode so the user can
                        ' change the key fields and save again.
                        Exit Sub
                    End If
                Else
                    Dim cmd As New MySqlCommand("update simsetting set  SenderID=@sender,pausesetting = @pause,Stk=@stk where simapplication=@simapp and apptype=@apptype and settingname=@settingname", frmcon1)
                    cmd.Parameters.AddWithValue("@sender", txtsender.Text)
                    cmd.Parameters.AddWithValue("@pause", txtPause.Text)
                    cmd.Parameters.AddWithValue("@stk", txtStk.Text)
                    cmd.Parameters.AddWithValue("@simapp", cmbsimapp.Text)
                    cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
                End If
            End If

            ' Runs before ClearText because it reads the three combo texts that ClearText blanks.
            ObjFunction.UpdateSimSettingDict(cmbsimapp.Text, cmbapptype.Text, cmbSettingName.Text)
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens STKHelp.txt from the program folder with its default handler; any failure, such as a
    ''' missing file, is silently ignored.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Process.Start(Application.StartupPath & "\STKHelp.txt")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the distinct setting names each time it opens, so names saved since
    ''' the form loaded are included.
    ''' </summary>
    Private Sub cmbSettingName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.DropDown
        Try
            Dim sett As New List(Of String)

            cmbSettingName.Items.Clear()

            Dim cmd As New MySqlCommand("SELECT distinct(settingname) as sett from simsetting", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader
            While dr.Read
                sett.Add(dr("sett").ToString)
            End While
            dr.Close()

            Me.cmbSettingName.Items.AddRange(sett.ToArray())
        Catch ex As Exception
            MsgBox(ex.Message.ToCharArray)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the other fields from one row with the chosen name. The query has no ORDER BY, so with
    ''' several such rows the server decides which one is used. It also runs in add mode,
    ''' pre-filling a new record.
    ''' </summary>
    Private Sub cmbSettingName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.SelectedIndexChanged

        Try
            Dim cmd As New MySqlCommand("SELECT * from simsetting where settingname=@settingname limit 1", frmcon1)
            cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            Dim dr As MySqlDataReader = cmd.ExecuteReader
            If dr.Read Then
                cmbsimapp.Text = dr("SimApplication").ToString
                cmbapptype.Text = dr("AppType").ToString
                txtsender.Text = dr("SenderID").ToString
                txtPause.Text = dr("PauseSetting").ToString
                txtStk.Text = dr("Stk").ToString

            End If
            dr.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the password panel with an empty entry and no error text; the upload panel itself
    ''' opens only from btnWalkInEnter_Click.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        PanelWalkinPwd.Visible = True
        txtWalkInPword.Text = ""
        lblWalkInWrong.Text = ""
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler. It matches
    ''' btnDwn_Click_1 except that it also shows dgvSetting.
    ''' </summary>
    Private Sub btnDwn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmcon As New MySqlConnection
        Try
            If frmcon.State = ConnectionState.Closed Then
                frmcon.ConnectionString = connectString
                frmcon.Open()
            End If
        Catch ex As Exception
            ' Each Insert(0, ...) puts its text at the front of ErrorLogTab, so the separator line
            ' ends up before the message written just above it.
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try
        Try
            dgvSetting.Rows.Clear()
            ' Matches case-insensitively by lower-casing both the columns and the parameters,
            ' newest datee first.
            Dim cmd As New MySqlCommand("select * from simsetting where lcase(simapplication)=@simapp and lcase(apptype)=@apptype order by datee desc", frmcon)
            cmd.Parameters.AddWithValue("@simapp", LCase(cmbsimapp2.Text).ToString)
            cmd.Parameters.AddWithValue("@apptype", LCase(cmbapptype2.Text).ToString)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            While dr.Read()
                ' Rows.Add returns the new row's index. Column 0 is left empty for the selection
                ' checkbox that btnDownlaodSetting_Click reads, and columns 1 to 8 take the
                ' fetched values.
                Dim n As Integer = dgvSetting.Rows.Add()
                dgvSetting(1, n).Value = dr("ccode")
                dgvSetting(2, n).Value = dr("circle")
                dgvSetting(3, n).Value = dr("SimApplication")
                dgvSetting(4, n).Value = dr("AppType")
                dgvSetting(5, n).Value = dr("SenderId")
                dgvSetting(6, n).Value = dr("PauseSetting")
                dgvSetting(7, n).Value = dr("Stk")
                dgvSetting(8, n).Value = dr("Datee")
            End While
            dr.Close()
            dgvSetting.Visible = True

            btnDownlaodSetting.Visible = True
        Catch ex As Exception
            MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the local setting chosen in the upload combos to the remote table. When its
    ''' lower-cased key is not in SimSettingDictionary, nothing is sent and only the connection is
    ''' closed. Otherwise it lists remote rows that already hold identical values and, if any exist,
    ''' asks before inserting.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click

        Dim frmcon As New MySqlConnection

        Try
            If frmcon.State = ConnectionState.Closed Then
                frmcon.ConnectionString = connectString
                frmcon.Open()
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try

        Dim obj As New DictSimSetting
        Dim i As Integer = 0
        If SimSettingDictionary.ContainsKey(LCase(cmbSettingName1.Text) & "+" & LCase(cmbsimapp1.Text) & "+" & LCase(cmbapptype1.Text)) = True Then
            obj = SimSettingDictionary(LCase(cmbSettingName1.Text) & "+" & LCase(cmbsimapp1.Text) & "+" & LCase(cmbapptype1.Text))
            Dim Msg As String = ""
            Dim simapp, apptype, senderid, pause, stk As String
            simapp = LCase(obj.SimApplicationn)
            apptype = LCase(obj.AppTypee)
            senderid = obj.SenderIDD
            pause = obj.PauseSettingg
            stk = obj.Stkk
            Try


                Dim cmd As New MySqlCommand("select * from simsetting where lcase(simapplication)=@simapp and lcase(apptype)=@apptype", frmcon)
                cmd.Parameters.AddWithValue("@simapp", LCase(simapp))
                cmd.Parameters.AddWithValue("@apptype", LCase(apptype))
                Dim dr As MySqlDataReader = cmd.ExecuteReader
                Dim cc, at, sm, pa, st As String
                While dr.Read
                    cc = LCase(dr("simapplication")).ToString()
                    at = LCase(dr("apptype")).ToString()
                    sm = dr("senderid").ToString()
                    pa = dr("pausesetting").ToString()
                    st = dr("stk").ToString()

                    ' Sim application and app type were already matched by the query and are
                    ' compared again in lower case. Sender, pause and stk must match exactly as
                    ' text, so "5" and "05" count as different.
                    If (cc = simapp) And (at = apptype) And (sm = senderid) And (pa = pause) And (st = stk) Then
                        Msg = Msg & "ClientName : " & dr("ccode").ToString() & ", Circle: " & dr("circle").ToString() & vbCrLf
                    End If

                    i = i + 1
                End While
                dr.Close()
            Catch ex As Exception
                MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
                frmcon.Close()
                Exit Sub
            End Try

            Try
                Dim ccode As String = ""
                Dim circle As String = ""
                ' The two values that identify this installation are read from the common
                ' application-data registry key of the program.
                circle = CStr(Application.CommonAppDataRegistry.GetValue("CName"))
                ccode = CStr(Application.CommonAppDataRegistry.GetValue("CC"))

                If Msg = "" Then
                    Dim cmd As New MySqlCommand("insert into simsetting values(@ccode,@circle,@uploadcircle,@datee,@simapp,@apptype,@sender,@pause,@stk)", frmcon)
                    cmd.Parameters.AddWithValue("@ccode", ccode)
                    cmd.Parameters.AddWithValue("@circle", circle)
                    cmd.Parameters.AddWithValue("@uploadcircle", cmbCircle.Text.Trim())
                    ' The time part is on a 24-hour clock, so five past two in the afternoon with
                    ' nine seconds becomes "14:05:09".
                    cmd.Parameters.AddWithValue("@datee", System.Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@simapp", cmbsimapp1.Text)
                    cmd.Parameters.AddWithValue("@apptype", cmbapptype1.Text)
                    cmd.Parameters.AddWithValue("@sender", senderid)
                    cmd.Parameters.AddWithValue("@pause", pause)
                    cmd.Parameters.AddWithValue("@stk", stk)
                    ' 14400 seconds is four hours.
                    cmd.CommandTimeout = 14400
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Uploaded")
                Else
                    ' Assigning the DialogResult to a String gives its number as text, "6" for Yes
                    ' and "7" for No, so CDbl(ss) = 6 tests for Yes. On Yes, another row is
                    ' inserted exactly as in the no-match branch, and the earlier rows stay.
                    Dim ss As String = MessageBox.Show(Msg, "Record Already Exist,Do u Want to Update?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If CDbl(ss) = 6 Then
                        Dim cmd As New MySqlCommand("insert into simsetting values(@ccode,@circle,@uploadcircle,@datee,@simapp,@apptype,@sender,@pause,@stk)", frmcon)
                        cmd.Parameters.AddWithValue("@ccode", ccode)
                        cmd.Parameters.AddWithValue("@circle", circle)
                        cmd.Parameters.AddWithValue("@uploadcircle", cmbCircle.Text.Trim())
                        cmd.Parameters.AddWithValue("@datee", System.Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss"))
                        cmd.Parameters.AddWithValue("@simapp", cmbsimapp1.Text)
                        cmd.Parameters.AddWithValue("@apptype", cmbapptype1.Text)
                        cmd.Parameters.AddWithValue("@sender", senderid)
                        cmd.Parameters.AddWithValue("@pause", pause)
                        cmd.Parameters.AddWithValue("@stk", stk)
                        cmd.CommandTimeout = 14400
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Uploaded")
                    End If
                End If
            Catch ex As Exception
                MsgBox("Error while Uploading Data " & ex.Message & ex.StackTrace)
            End Try
        End If
        frmcon.Close()
    End Sub

    ''' <summary>
    ''' Closes the upload panel and brings back the button that reopens it.
    ''' </summary>
    Private Sub btncancelPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancelPanel.Click
        Panel1.Visible = False
        btnUpload.Visible = True
    End Sub

    ''' <summary>
    ''' Opens the download area with an empty grid and fills the sim application and setting name
    ''' lists from the distinct local values on frmcon1; each reader is closed before the next
    ''' command uses the same connection.
    ''' </summary>
    Private Sub btnDwnld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwnld.Click
        Dim simApp As New List(Of String)
        Dim setting As New List(Of String)

        GroupBox1.Visible = True
        Panel2.Visible = True
        btnDwnld.Visible = False
        dgvSetting.Rows.Clear()
        cmbapptype2.Text = ""

        Dim cmd As New MySqlCommand("select distinct(simapplication) as sapp from simsetting order by simapplication", frmcon1)

        Dim dr As MySqlDataReader = cmd.ExecuteReader

        While dr.Read
            simApp.Add(dr("sapp").ToString)
        End While
        dr.Close()
        cmbsimapp2.Items.Clear()
        cmbsimapp2.Items.AddRange(simApp.ToArray())

        cmd = New MySqlCommand("select distinct(settingname) as sett from simsetting order by settingname", frmcon1)

        dr = cmd.ExecuteReader

        While dr.Read
            setting.Add(dr("sett").ToString)
        End While
        dr.Close()
        cmbSettingName2.Items.Clear()
        cmbSettingName2.Items.AddRange(setting.ToArray())


    End Sub

   
    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached elsewhere; btnCancelDownload_Click_1 is
    ''' the handler wired to the button.
    ''' </summary>
    Private Sub btnCancelDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panel2.Visible = False
        btnDwnld.Visible = True
        dgvSetting.Visible = False
    End Sub
    ''' <summary>
    ''' Overlays a 14 by 14 checkbox on the header of column 0 and wires the grid so header and row
    ''' checkboxes follow each other.
    ''' </summary>
    Private Sub AddSelectAllCheckBox(ByVal theDataGridView As DataGridView)
        Dim ctl As New CheckBox
        ctl.Name = "SelectAll"
        ctl.Size = New Size(14, 14)
        ' Row index -1 asks for the header cell; with a header 50 wide, the X offset is (50 - 14)
        ' / 2 = 18.
        Dim rect As Rectangle = theDataGridView.GetCellDisplayRectangle(0, -1, True)
        ' set checkbox header to center of header cell.
        ctl.Location = New Point(rect.Location.X + (rect.Width - ctl.Width) / 2, rect.Location.Y + (rect.Height - ctl.Height) / 2)
        ctl.BackColor = Color.White
        theDataGridView.Controls.Add(ctl)
        AddHandler ctl.Click, AddressOf HeaderCheckBox_Click
        ' handle checkbox cell value changed to update header.
        AddHandler theDataGridView.CellValueChanged, AddressOf DataGridView_CellChecked
        AddHandler theDataGridView.CurrentCellDirtyStateChanged, AddressOf DataGridView_CurrentCellDirtyStateChanged
    End Sub
    ''' <summary>
    ''' Copies the header checkbox state into column 0 of every row while the guard flag is on.
    ''' EndEdit then commits any cell still being edited, so the grid shows the new values.
    ''' </summary>
    Private Sub HeaderCheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        _IsSelectAllChecked = True
        Dim hcheck As CheckBox = CType(sender, CheckBox)
        Dim dg As DataGridView = CType(hcheck.Parent, DataGridView)
        Dim row As DataGridViewRow
        For Each row In dg.Rows
            row.Cells(0).Value = hcheck.Checked
        Next
        dg.EndEdit()
        _IsSelectAllChecked = False
    End Sub
    ''' <summary>
    ''' Unchecking one row clears the header; checking one sets the header only when no row is left
    ''' unchecked. A cell never set holds Nothing, which compares equal to False, so it counts as
    ''' unchecked.
    ''' </summary>
    Private Sub DataGridView_CellChecked(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' Determine whether the cell is in the CheckBox column
        Dim dg As DataGridView = CType(sender, DataGridView)
        If Not _IsSelectAllChecked Then
            If e.ColumnIndex = 0 Then
                If dg.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
                    CType(dg.Controls("SelectAll"), CheckBox).Checked = False
                Else
                    Dim AllAreChecked As Boolean = True
                    Dim row As DataGridViewRow
                    For Each row In dg.Rows
                        If row.Cells(0).Value = False Then
                            AllAreChecked = False
                            Exit For
                        End If
                    Next
                    CType(dg.Controls("SelectAll"), CheckBox).Checked = AllAreChecked
                End If
            End If
        End If
    End Sub
    Private Sub DataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Used to make the checkbox cell respond on the first click.
        Dim dg As DataGridView = CType(sender, DataGridView)
        If TypeOf (dg.CurrentCell) Is DataGridViewCheckBoxCell Then
            ' Committing at once raises CellValueChanged on the click itself instead of when the
            ' cell loses focus.
            dg.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause; apart from also hiding dgvSetting, it matches
    ''' btnDownlaodSetting_Click_1.
    ''' </summary>
    Private Sub btnDownlaodSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim CountDownload As Integer = 0
        For i = 0 To dgvSetting.Rows.Count - 1
            ' Unset cells hold Nothing, which is not equal to True, so those rows are skipped.
            If dgvSetting(0, i).Value = True Then
                Try
                    ' Every checked row updates the same local row, keyed by the three download
                    ' combos. Because the grid lists newest first, the last checked row processed,
                    ' which is the oldest, is the value left stored.
                    Dim cmd1 As New MySqlCommand("update simsetting set senderid=@sender,pausesetting=@pause,stk=@stk where simapplication=@simapp and apptype=@apptype and settingname=@settingname", frmcon1)
                    cmd1.Parameters.AddWithValue("@sender", dgvSetting(5, i).Value.ToString)
                    cmd1.Parameters.AddWithValue("@pause", dgvSetting(6, i).Value.ToString)
                    cmd1.Parameters.AddWithValue("@stk", dgvSetting(7, i).Value.ToString)
                    cmd1.Parameters.AddWithValue("@simapp", cmbsimapp2.Text)
                    cmd1.Parameters.AddWithValue("@apptype", cmbapptype2.Text)
                    cmd1.Parameters.AddWithValue("@settingname", cmbSettingName2.Text)
                    cmd1.ExecuteNonQuery()
                    CountDownload = CountDownload + 1
                    ObjFunction.UpdateSimSettingDict(cmbsimapp2.Text, cmbapptype2.Text, cmbSettingName2.Text)
                Catch ex As Exception
                    MsgBox(ex.Message & ex.StackTrace)
                End Try
            End If
        Next
        ' The count covers only updates that did not throw, so when every checked row fails this
        ' message also appears.
        If CountDownload = 0 Then
            MsgBox("Select atleast one item to download")
            Exit Sub
        End If
        dgvSetting.Visible = False
        MsgBox("Setting Downloaded")
        ShowGrid()
    End Sub

    ''' <summary>
    ''' When the entry matches the fixed value, the password panel gives way to the upload panel,
    ''' and the upload lists are filled from distinct local values on frmcon1. Otherwise an error
    ''' text is shown and the panel stays open.
    ''' </summary>
    Private Sub btnWalkInEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWalkInEnter.Click
        Dim pwd As Object = "<upload-password>"

        If txtWalkInPword.Text = pwd Then
            PanelWalkinPwd.Visible = False
            Panel1.Visible = True
            EnableText(False)
            btnUpload.Visible = False


            Dim simApp As New List(Of String)
            Dim setting As New List(Of String)

            Dim cmd As New MySqlCommand("select distinct(simapplication) as sapp from simsetting order by simapplication", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader

            While dr.Read
                simApp.Add(dr("sapp").ToString)
            End While
            dr.Close()
            cmbsimapp1.Items.Clear()
            cmbsimapp1.Items.AddRange(simApp.ToArray())


            cmd = New MySqlCommand("select distinct(settingname) as sett from simsetting order by settingname", frmcon1)

            dr = cmd.ExecuteReader

            While dr.Read
                setting.Add(dr("sett").ToString)
            End While
            dr.Close()
            cmbSettingName1.Items.Clear()
            cmbSettingName1.Items.AddRange(setting.ToArray())
        

        Else
            lblWalkInWrong.Text = "Wrong Password"
        End If

    End Sub

    ''' <summary>
    ''' Hides the password panel without opening the upload panel.
    ''' </summary>
    Private Sub btnWalkInClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWalkInClose.Click
        PanelWalkinPwd.Visible = False
    End Sub

    
    ''' <summary>
    ''' Hides the download area and the apply button and brings back the button that reopens it; the
    ''' grid rows stay until the next fetch clears them.
    ''' </summary>
    Private Sub btnCancelDownload_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelDownload.Click
        GroupBox1.Visible = False
        btnDwnld.Visible = True
        btnDownlaodSetting.Visible = False
    End Sub

    ''' <summary>
    ''' For each checked grid row, copies its sender, pause and stk into the local row named by the
    ''' three download combos. It counts the successes and then reloads the main grid.
    ''' </summary>
    Private Sub btnDownlaodSetting_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownlaodSetting.Click
        Dim i As Integer = 0
        Dim CountDownload As Integer = 0
        For i = 0 To dgvSetting.Rows.Count - 1
            If dgvSetting(0, i).Value = True Then
                Try
                    Dim cmd1 As New MySqlCommand("update simsetting set senderid=@sender,pausesetting=@pause,stk=@stk where simapplication=@simapp and apptype=@apptype and settingname=@settingname", frmcon1)
                    cmd1.Parameters.AddWithValue("@sender", dgvSetting(5, i).Value.ToString)
                    cmd1.Parameters.AddWithValue("@pause", dgvSetting(6, i).Value.ToString)
                    cmd1.Parameters.AddWithValue("@stk", dgvSetting(7, i).Value.ToString)
                    cmd1.Parameters.AddWithValue("@simapp", cmbsimapp2.Text)
                    cmd1.Parameters.AddWithValue("@apptype", cmbapptype2.Text)
                    cmd1.Parameters.AddWithValue("@settingname", cmbSettingName2.Text)
                    cmd1.ExecuteNonQuery()
                    CountDownload = CountDownload + 1
                    ObjFunction.UpdateSimSettingDict(cmbsimapp2.Text, cmbapptype2.Text, cmbSettingName2.Text)
                Catch ex As Exception
                    MsgBox(ex.Message & ex.StackTrace)
                End Try
            End If
        Next
        If CountDownload = 0 Then
            MsgBox("Select atleast one item to download")
            Exit Sub
        End If
        MsgBox("Setting Downloaded")
        ShowGrid()
    End Sub

    ''' <summary>
    ''' Fetches the remote rows whose sim application and app type match the download combos into
    ''' dgvSetting on a connection opened from connectString. A failed connection is logged to
    ''' ErrorLogTab instead of shown, and the apply button appears only after a successful fetch.
    ''' </summary>
    Private Sub btnDwn_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwn.Click
        Dim frmcon As New MySqlConnection
        Try
            If frmcon.State = ConnectionState.Closed Then
                frmcon.ConnectionString = connectString
                frmcon.Open()
            End If
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Unable to connet due to Internet Connection Failure :" & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
            Exit Sub
        End Try
        Try
            dgvSetting.Rows.Clear()
            Dim cmd As New MySqlCommand("select * from simsetting where lcase(simapplication)=@simapp and lcase(apptype)=@apptype order by datee desc", frmcon)
            cmd.Parameters.AddWithValue("@simapp", LCase(cmbsimapp2.Text).ToString)
            cmd.Parameters.AddWithValue("@apptype", LCase(cmbapptype2.Text).ToString)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            While dr.Read()
                Dim n As Integer = dgvSetting.Rows.Add()
                dgvSetting(1, n).Value = dr("ccode")
                dgvSetting(2, n).Value = dr("circle")
                dgvSetting(3, n).Value = dr("SimApplication")
                dgvSetting(4, n).Value = dr("AppType")
                dgvSetting(5, n).Value = dr("SenderId")
                dgvSetting(6, n).Value = dr("PauseSetting")
                dgvSetting(7, n).Value = dr("Stk")
                dgvSetting(8, n).Value = dr("Datee")
            End While
            dr.Close()
            btnDownlaodSetting.Visible = True
        Catch ex As Exception
            MsgBox("Error while Fetching Data " & ex.Message & ex.StackTrace)
        End Try
        frmcon.Close()
    End Sub
End Class
