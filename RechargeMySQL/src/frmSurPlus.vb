' Maintains surcharge rules in the SurPlus table: each row ties a user, a service and an app type
' to a flat or percentage commission, a minimum and maximum amount and an active flag. ShowGrid
' loads the rule grid and the service and user pickers. Clicking a grid row fills the editors and
' remembers the row's service in GetServiceFromGrid, which Edit and Delete need. Add and Edit only
' switch the form into editing mode. Save then writes the rows, updates ObjFunction's surplus
' dictionary, and puts the form back into browse mode by clearing state and reloading the grid.
Imports MySql.Data.MySqlClient
Public Class frmSurPlus

    ''' <summary>
    ''' Set to True by checkAlready when a matching row exists; callers must reset it to False
    ''' before each check because checkAlready never clears it.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    Dim context As String
    Dim s As String
    ''' <summary>
    ''' Holds "1" or "0", taken from chkSurChrgeAct; the implicit conversion turns the integer into
    ''' a string.
    ''' </summary>
    Dim SurChargeActive As String
    ''' <summary>
    ''' Service of the grid row last clicked; empty means no row is selected, and Edit and Delete do
    ''' nothing in that case.
    ''' </summary>
    Dim GetServiceFromGrid As String
    Public com As MySqlCommand
    Dim dr As MySqlDataReader
    Dim da1, da2, da3 As MySqlDataAdapter

    Private Sub frmSurPlus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts with no row selected, so Edit and Delete stay inert until a grid row is
            ' clicked.
            GetServiceFromGrid = ""
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub
    Public Sub EnableText(ByVal enable As Boolean)
        cmbUser.Enabled = enable
        cmbapptype.Enabled = enable
        chkLstsimtool.Enabled = enable
        txtMinAmnt.Enabled = enable
        txtMaxAmnt.Enabled = enable
        chkSurChrgeAct.Enabled = enable
        txtComission.Enabled = enable
        rdbFlat.Enabled = enable
        rdbPer.Enabled = enable
    End Sub
    ''' <summary>
    ''' Toggles between two modes: browse, where Add, Edit and Delete are active, and editing, where
    ''' only Save and Cancel are active.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Public Sub ClearText()
        cmbUser.Text = ""
        cmbapptype.Text = ""
        ' Unchecks every service so that no ticks are left over from an earlier record.
        For i = 0 To chkLstsimtool.Items.Count - 1
            chkLstsimtool.SetItemCheckState(i, CheckState.Unchecked)
        Next
        txtMinAmnt.Clear()
        txtComission.Text = ""
        txtMaxAmnt.Text = ""
        chkSurChrgeAct.Checked = False
        rdbFlat.Checked = False
        rdbPer.Checked = False
    End Sub
    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            Dim ds As New DataTable
            Dim du As New DataTable
            ' Reads every rule, sorted by service and then app type, to fill the grid and the
            ' record count label.
            da1 = New MySqlDataAdapter("select * from SurPlus order by Service,Apptype", frmcon1)
            da1.Fill(dt)
            lblcount.Text = CStr(dt.Rows.Count) & " Records"
            dgsms.DataSource = dt
            com = New MySqlCommand("select Service from GlobalService", frmcon1)
            ' The reader must be closed before da3 fills from the same connection, because a MySQL
            ' connection allows only one open reader at a time.
            dr = com.ExecuteReader
            ' The list is cleared first because ShowGrid runs again after each save, cancel and
            ' delete, and would otherwise add duplicate services.
            chkLstsimtool.Items.Clear()
            Do While dr.Read()
                chkLstsimtool.Items.Add(dr("Service"))
            Loop
            dr.Close()

            da3 = New MySqlDataAdapter("select Uname from userinfo order by uname", frmcon1)
            da3.Fill(du)
            cmbUser.DataSource = du
            cmbUser.ValueMember = "Uname"
            ' An index of -1 leaves the combo boxes blank, so no user or app type is picked by
            ' default after a reload.
            cmbUser.SelectedIndex = -1
            cmbsimapp.SelectedIndex = -1
            cmbapptype.SelectedIndex = -1
            da3.Dispose()
            da3 = Nothing
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        ' After ClearText, nothing is selected, so every new record starts from empty editors.
        cmbsimapp.Focus()
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If GetServiceFromGrid <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            ' User, app type and the simulator app are locked because, together with the stored
            ' service, they form the WHERE key of the update.
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            cmbUser.Enabled = False
            txtComission.Focus()
        End If
    End Sub
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            Dim str As String = ""
            Dim strFlat As String
            Dim strPer As String = ""
            Dim Groups() As String
            Dim strTrim As String


            ' The radio buttons become "1"/"0" flags; if neither button is checked, both flags are
            ' 0.
            If rdbFlat.Checked = True Then
                strFlat = 1
            Else
                strFlat = 0
            End If

            If rdbPer.Checked = True Then
                strPer = 1
            Else
                strPer = 0
            End If

            ' Blank limits default to 10 and 1000, and these defaults are written back into the
            ' text boxes, so they are also saved.
            If txtMinAmnt.Text = "" Then
                txtMinAmnt.Text = "10"
            End If

            If txtMaxAmnt.Text = "" Then
                txtMaxAmnt.Text = "1000"
            End If

            If chkSurChrgeAct.Checked = True Then
                SurChargeActive = 1
            Else
                SurChargeActive = 0
            End If

            ' In Add mode, every checked service becomes one candidate row; in Edit mode, only the
            ' service of the clicked grid row is used.
            If context = "Add" Then

                For Each checkedItem As Object In chkLstsimtool.CheckedItems
                    ' Each name is followed by a comma, so str always ends in a comma, even when
                    ' only one service is checked.
                    str = str & checkedItem.ToString() & ","
                Next
                If str = "" Then
                    MsgBox("Select at least one service.", , "Insert Record")
                    Exit Sub
                End If

            Else
                str = GetServiceFromGrid
            End If

            ' In Add mode, str always contains a comma, so it always takes this loop branch; in
            ' Edit mode, a single grid service name without a comma takes the Else branch.
            If str.Contains(",") Then

                ' Drops the trailing comma before splitting. Example: checked "X" and "Y" give
                ' "X,Y,", which becomes "X,Y" and then the array {"X","Y"}; a single "X," gives
                ' {"X"}.
                str = str.Substring(0, str.LastIndexOf(","))
                Groups = str.Split(",")

                For Each strTrim In Groups
                    If context = "Add" Then
                        flag = False
                        ' Skips services already saved for this user and app type; checkAlready
                        ' shows its own message for each one it skips.
                        checkAlready(strTrim)
                        If flag = False Then
                            ' The insert lists no column names, so the values must follow the
                            ' table's own column order: user, service, app type, flat, percentage,
                            ' commission, min, max, active.
                            com = New MySqlCommand("insert into surplus values (@user,@service,@apptype,@flat,@perc,@commision,@minvalue,@maxvalue,@active) ", frmcon1)
                            com.Parameters.AddWithValue("@user", cmbUser.Text)
                            com.Parameters.AddWithValue("@service", strTrim)
                            com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                            com.Parameters.AddWithValue("@flat", strFlat)
                            com.Parameters.AddWithValue("@perc", strPer)
                            com.Parameters.AddWithValue("@commision", txtComission.Text)
                            com.Parameters.AddWithValue("@minvalue", txtMinAmnt.Text)
                            com.Parameters.AddWithValue("@maxvalue", txtMaxAmnt.Text)
                            com.Parameters.AddWithValue("@active", SurChargeActive)
                            com.ExecuteNonQuery()
                            ' Called after each insert so the in-memory surplus data follows the
                            ' table for this user, service and app type combination.
                            ObjFunction.UpdateSurplusDict(cmbUser.Text, strTrim, cmbapptype.Text)
                        End If

                    Else
                        com = New MySqlCommand("update surplus set Flat=@flat,Perc=@perc,Commision=@commision,MinValuee=@minvalue,MaxValuee=@maxvalue,Active=@active where service=@service and apptype=@apptype and user=@user", frmcon1)
                        com.Parameters.AddWithValue("@flat", strFlat)
                        com.Parameters.AddWithValue("@perc", strPer)
                        com.Parameters.AddWithValue("@commision", txtComission.Text)
                        com.Parameters.AddWithValue("@minvalue", txtMinAmnt.Text)
                        com.Parameters.AddWithValue("@maxvalue", txtMaxAmnt.Text)
                        com.Parameters.AddWithValue("@active", SurChargeActive)
                        com.Parameters.AddWithValue("@service", strTrim)
                        com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        com.Parameters.AddWithValue("@user", cmbUser.Text)
                        com.ExecuteNonQuery()
                        ObjFunction.UpdateSurplusDict(cmbUser.Text, strTrim, cmbapptype.Text)
                    End If
                Next
                MsgBox("Record Saved", , "Insert Record")

            Else

                If context = "Add" Then
                    flag = False
                    checkAlready(str)
                    If flag = False Then
                        com = New MySqlCommand("insert into surplus values (@user,@service,@apptype,@flat,@perc,@commision,@minvalue,@maxvalue,@active) ", frmcon1)
                        com.Parameters.AddWithValue("@user", cmbUser.Text)
                        com.Parameters.AddWithValue("@service", str)
                        com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        com.Parameters.AddWithValue("@flat", strFlat)
                        com.Parameters.AddWithValue("@perc", strPer)
                        com.Parameters.AddWithValue("@commision", txtComission.Text)
                        com.Parameters.AddWithValue("@minvalue", txtMinAmnt.Text)
                        com.Parameters.AddWithValue("@maxvalue", txtMaxAmnt.Text)
                        com.Parameters.AddWithValue("@active", SurChargeActive)
                        com.ExecuteNonQuery()
                        ObjFunction.UpdateSurplusDict(cmbUser.Text, str, cmbapptype.Text)
                    End If
                Else
                    com = New MySqlCommand("update surplus set Flat=@flat,Perc=@perc,Commision=@commision,MinValuee=@minvalue,MaxValuee=@maxvalue,Active=@active where service=@service and apptype=@apptype and user=@user", frmcon1)
                    com.Parameters.AddWithValue("@flat", strFlat)
                    com.Parameters.AddWithValue("@perc", strPer)
                    com.Parameters.AddWithValue("@commision", txtComission.Text)
                    com.Parameters.AddWithValue("@minvalue", txtMinAmnt.Text)
                    com.Parameters.AddWithValue("@maxvalue", txtMaxAmnt.Text)
                    com.Parameters.AddWithValue("@active", SurChargeActive)
                    com.Parameters.AddWithValue("@service", str)
                    com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    com.Parameters.AddWithValue("@user", cmbUser.Text)
                    com.ExecuteNonQuery()
                    ObjFunction.UpdateSurplusDict(cmbUser.Text, str, cmbapptype.Text)
                End If
                MsgBox("Record Updated", , "Update Record")

            End If
            ' Returns the form to browse mode with nothing selected and reloads the grid, so the
            ' new or changed rows appear.
            GetServiceFromGrid = ""
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a row with the same service, app type and user. On a match, it sets flag and
    ''' reports the combination joined with "+". The form's shared connection is used, and the
    ''' reader is closed before returning so that the following insert can run.
    ''' </summary>
    Public Sub checkAlready(ByVal ser As String)
        Dim checkCom As MySqlCommand
        Dim checkReader As MySqlDataReader
        checkCom = New MySqlCommand("select * from SurPlus where Service=@service and apptype=@apptype and user=@user ", frmcon1)
        checkCom.Parameters.AddWithValue("@service", ser)
        checkCom.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        checkCom.Parameters.AddWithValue("@user", cmbUser.Text)
        checkReader = checkCom.ExecuteReader
        If checkReader.Read Then
            flag = True
            MsgBox(ser & "+" & cmbapptype.Text & "+" & cmbUser.Text & " Record Already Exist.", , "Exist")
        End If
        checkReader.Close()
    End Sub
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        If GetServiceFromGrid <> "" Then
            ' Delete uses its own connection built from ConStr, rather than the shared frmcon1,
            ' and closes it on both the success and error paths.
            Dim scon As New MySqlConnection
            Try
                scon.ConnectionString = ConStr
                If scon.State = ConnectionState.Closed Then
                    scon.Open()
                End If
                com = New MySqlCommand("delete from surplus where service=@service and apptype=@apptype and user=@user", scon)
                com.Parameters.AddWithValue("@service", GetServiceFromGrid)
                com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                com.Parameters.AddWithValue("@user", cmbUser.Text)
                ' The dictionary entry is removed only when a row was actually deleted.
                If com.ExecuteNonQuery() > 0 Then
                    MsgBox("Record Deleted", , "Delete Record")
                    ' The key is the user as typed, then the service and app type in lower case,
                    ' joined with "+". Example: user "ab", service "Mobile", app "WEB" give
                    ' "ab+mobile+web".
                    SurPlusDictionary.Remove(cmbUser.Text & "+" & LCase(GetServiceFromGrid) & "+" & LCase(cmbapptype.Text))
                End If
                ClearText()
                ShowGrid()
                scon.Close()
            Catch ex As Exception
                If scon.State = ConnectionState.Open Then
                    scon.Close()
                End If
                MsgBox(ex.Message, , "Error in Delete")
            End Try
            ' Clears the selection whether or not the delete succeeded, so a second click does
            ' nothing until another row is clicked.
            GetServiceFromGrid = ""
        End If
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        GetServiceFromGrid = ""
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    ''' <summary>
    ''' Keeps SurChargeActive in step with the checkbox; cmdsave_Click recomputes it anyway before
    ''' writing.
    ''' </summary>
    Private Sub chkSurChrgeAct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSurChrgeAct.CheckedChanged
        SurChargeActive = 0
        If chkSurChrgeAct.Checked = True Then
            SurChargeActive = 1
        Else
            SurChargeActive = 0
        End If
    End Sub

    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        ' Rows are loaded only in browse mode, so a click during Add or Edit cannot overwrite
        ' unsaved input.
        If Not cmdsave.Enabled Then
            pos = dgsms.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Cells are read by position (0 to 8), which relies on the grid showing the SurPlus
            ' columns in table order, the same order the insert uses.
            cmbUser.Text = dgsms.Item(pos, 0)
            GetServiceFromGrid = CStr(dgsms.Item(pos, 1))
            cmbapptype.Text = CStr(dgsms.Item(pos, 2))
            ' Flat and percentage are read as booleans, so a stored 1 checks the radio button and
            ' a 0 clears it.
            rdbFlat.Checked = CBool(dgsms.Item(pos, 3))
            rdbPer.Checked = CBool(dgsms.Item(pos, 4))
            txtComission.Text = dgsms.Item(pos, 5)
            txtMinAmnt.Text = dgsms.Item(pos, 6)
            txtMaxAmnt.Text = dgsms.Item(pos, 7)
            chkSurChrgeAct.Checked = CBool(dgsms.Item(pos, 8))
            For i = 0 To chkLstsimtool.Items.Count - 1
                chkLstsimtool.SetItemCheckState(i, CheckState.Unchecked)
            Next
            ' Ticks only the list entries whose text exactly matches the row's service; if none
            ' match, the list stays fully unchecked.
            For i = 0 To chkLstsimtool.Items.Count - 1
                If GetServiceFromGrid = chkLstsimtool.GetItemText(chkLstsimtool.Items(i)) Then
                    chkLstsimtool.SetItemChecked(i, True)
                End If
            Next
        End If

    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        ' Closing the form does not touch the database; any unsaved input is discarded.
        Me.Close()
    End Sub
End Class
