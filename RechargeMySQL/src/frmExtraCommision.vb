' Maintains rows of the extracommision table, each keyed by user, service and application type,
' with flat/percent flags, a commission, a quantum and an active flag. ShowGrid loads the rows
' into the grid and fills the service checklist and user list. Add inserts one row per checked
' service and skips keys that already exist. Edit and Delete act on the row last clicked in the
' grid. The context and GetServiceFromGrid fields carry the mode and the selected service between
' the button handlers, and grid clicks are read only while Save is disabled.
Imports MySql.Data.MySqlClient
Public Class frmExtraCommision
    ''' <summary>
    ''' Result of checkAlready. It is only ever set to True there, so each caller resets it to False
    ''' before the check.
    ''' </summary>
    Dim flag As Boolean
    Dim com As MySqlCommand
    Dim dr As MySqlDataReader
    Dim pos As Integer
    Dim da1, da2, da3 As MySqlDataAdapter
    ''' <summary>
    ''' Either "Add" or "Edit"; cmdsave_Click chooses insert or update from this value.
    ''' </summary>
    Dim context As String
    Dim s As String
    ''' <summary>
    ''' Holds "1" or "0" for the Active column, set from chkSurChrgeAct by its CheckedChanged
    ''' handler and again on save.
    ''' </summary>
    Dim SurChargeActive As String
    ''' <summary>
    ''' Service of the row picked in the grid. Edit and Delete run only when it is non-empty, and
    ''' Save, Cancel and Delete reset it to "".
    ''' </summary>
    Dim GetServiceFromGrid As String

    ''' <summary>
    ''' Starts in view mode, with inputs locked and Add/Edit/Delete enabled, so a grid row can be
    ''' picked before editing.
    ''' </summary>
    Private Sub frmExtraCommision_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GetServiceFromGrid = ""
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try

    End Sub

    Public Sub EnableText(ByVal enable As Boolean)
        cmbUser.Enabled = enable
        cmbapptype.Enabled = enable
        chkLstsimtool.Enabled = enable
        chkSurChrgeAct.Enabled = enable
        txtComission.Enabled = enable
        txtQuantam.Enabled = enable
        rdbFlat.Enabled = enable
        rdbPer.Enabled = enable
    End Sub

    ''' <summary>
    ''' Save and Cancel are always enabled opposite to Add, Edit and Delete, so exactly one of the
    ''' two groups is usable at a time.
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

        Dim i As Integer
        For i = 0 To chkLstsimtool.Items.Count - 1
            chkLstsimtool.SetItemCheckState(i, CheckState.Unchecked)
        Next
        txtComission.Text = ""
        txtQuantam.Text = ""
        chkSurChrgeAct.Checked = False
        rdbFlat.Checked = False
        rdbPer.Checked = False
    End Sub

    ''' <summary>
    ''' Refreshes the grid, the service checklist and the user list from the database, then clears
    ''' the combo selections so no stale choice carries into the next Add.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            Dim dt2 As New DataTable
            Dim dt3 As New DataTable
            da1 = New MySqlDataAdapter("select * from extracommision order by Service,Apptype", frmcon1)
            da1.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgsms.DataSource = dt

            ' Rebuilds the checklist from GlobalService on each refresh, so any earlier check
            ' marks are lost.
            com = New MySqlCommand("select Service from GlobalService", frmcon1)
            dr = com.ExecuteReader
            chkLstsimtool.Items.Clear()
            While dr.Read
                chkLstsimtool.Items.Add(dr.Item("Service"))
            End While
            dr.Close()

            da3 = New MySqlDataAdapter("select uname from userinfo", frmcon1)
            da3.Fill(dt3)
            cmbUser.DataSource = dt3
            cmbUser.ValueMember = "Uname"
            cmbUser.SelectedIndex = -1

            cmbsimapp.SelectedIndex = -1
            cmbapptype.SelectedIndex = -1

            da3.Dispose() : da3 = Nothing
            da1.Dispose() : da1 = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the form, so a new row starts from empty inputs and unchecked services.
    ''' </summary>
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
    End Sub

    ''' <summary>
    ''' Needs a grid row picked first, because the update's key comes from GetServiceFromGrid.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If GetServiceFromGrid <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            ' The user, service and application type form the row's key, so they are locked during Edit.
            cmbUser.Enabled = False
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtComission.Focus()
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            Dim flatrate, perc As String
            Dim getserv As String = ""

            ' The flags are stored as the strings "1" and "0".
            If rdbFlat.Checked = True Then
                flatrate = 1
            Else
                flatrate = 0
            End If

            If rdbPer.Checked = True Then
                perc = 1
            Else
                perc = 0
            End If

            If chkSurChrgeAct.Checked = True Then
                SurChargeActive = 1
            Else
                SurChargeActive = 0
            End If

            ' A blank quantum is saved as "*" rather than an empty string.
            If txtQuantam.Text = "" Then txtQuantam.Text = "*"

            If chkSurChrgeAct.Checked = True Then
                SurChargeActive = 1
            Else
                SurChargeActive = 0
            End If

            ' In Add, each checked service name gets a trailing comma, so two checks "A" and "B"
            ' give "A,B,". In Edit, only the service from the grid row is used.
            If context = "Add" Then
                For Each item In (chkLstsimtool.CheckedItems)
                    getserv &= item.ToString & ","
                Next
            Else
                getserv = GetServiceFromGrid
            End If

            ' Any checked service in Add yields a comma and takes this multi-row branch. With
            ' nothing checked, getserv stays "" and falls to the single-row branch.
            If getserv.Contains(",") Then
                getserv = getserv.Substring(0, getserv.LastIndexOf(","))
                ' The last comma was cut off first, so "A,B," becomes "A,B" and splits into "A"
                ' and "B" with no empty trailing item.
                Dim spliter() As String = getserv.Split(",")
                For Each it In spliter
                    If context = "Add" Then
                        ' Each service is checked on its own. Existing keys get a message and are
                        ' skipped, while the rest are still inserted.
                        flag = False
                        checkAlready(it)
                        If flag = False Then
                            com = New MySqlCommand("insert into extracommision values (@user,@service,@apptype,@flat,@perc,@commision,@quantum,@active) ", frmcon1)
                            com.Parameters.AddWithValue("@user", cmbUser.Text)
                            com.Parameters.AddWithValue("@service", it)
                            com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                            com.Parameters.AddWithValue("@flat", flatrate)
                            com.Parameters.AddWithValue("@perc", perc)
                            com.Parameters.AddWithValue("@commision", txtComission.Text)
                            com.Parameters.AddWithValue("@quantum", txtQuantam.Text)
                            com.Parameters.AddWithValue("@active", SurChargeActive)
                            com.ExecuteNonQuery()
                            ' After a successful insert, the same user, service and app type are
                            ' passed to ObjFunction.UpdateExtraCommisionDict so it stays in step
                            ' with the table.
                            ObjFunction.UpdateExtraCommisionDict(cmbUser.Text, it, cmbapptype.Text)
                        End If
                    Else
                        com = New MySqlCommand("update extracommision set Flat=@flat,Perc=@perc,Commision=@commision,Quantum=@quantum,Active=@active where service=@service and apptype=@apptype and user=@user ", frmcon1)
                        com.Parameters.AddWithValue("@flat", flatrate)
                        com.Parameters.AddWithValue("@perc", perc)
                        com.Parameters.AddWithValue("@commision", txtComission.Text)
                        com.Parameters.AddWithValue("@quantum", txtQuantam.Text)
                        com.Parameters.AddWithValue("@active", SurChargeActive)
                        com.Parameters.AddWithValue("@service", it)
                        com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        com.Parameters.AddWithValue("@user", cmbUser.Text)
                        com.ExecuteNonQuery()
                        ObjFunction.UpdateExtraCommisionDict(cmbUser.Text, it, cmbapptype.Text)
                    End If

                Next
                ' This message shows once after the loop, even when some or all services were
                ' skipped as already existing.
                MsgBox("Record Saved", , "Insert Record")
            Else
                ' Reached in Edit for the selected service, or in Add when no service is checked.
                If context = "Add" Then
                    flag = False
                    checkAlready(getserv)
                    If flag = False Then
                        com = New MySqlCommand("insert into extracommision values (@user,@service,@apptype,@flat,@perc,@commision,@quantum,@active) ", frmcon1)
                        com.Parameters.AddWithValue("@user", cmbUser.Text)
                        com.Parameters.AddWithValue("@service", getserv)
                        com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        com.Parameters.AddWithValue("@flat", flatrate)
                        com.Parameters.AddWithValue("@perc", perc)
                        com.Parameters.AddWithValue("@commision", txtComission.Text)
                        com.Parameters.AddWithValue("@quantum", txtQuantam.Text)
                        com.Parameters.AddWithValue("@active", SurChargeActive)
                        com.ExecuteNonQuery()
                        ObjFunction.UpdateExtraCommisionDict(cmbUser.Text, getserv, cmbapptype.Text)
                    End If
                Else
                    com = New MySqlCommand("update extracommision set Flat=@flat,Perc=@perc,Commision=@commision,Quantum=@quantum,Active=@active where service=@service and apptype=@apptype and user=@user ", frmcon1)
                    com.Parameters.AddWithValue("@flat", flatrate)
                    com.Parameters.AddWithValue("@perc", perc)
                    com.Parameters.AddWithValue("@commision", txtComission.Text)
                    com.Parameters.AddWithValue("@quantum", txtQuantam.Text)
                    com.Parameters.AddWithValue("@active", SurChargeActive)
                    com.Parameters.AddWithValue("@service", getserv)
                    com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    com.Parameters.AddWithValue("@user", cmbUser.Text)
                    com.ExecuteNonQuery()
                    ObjFunction.UpdateExtraCommisionDict(cmbUser.Text, getserv, cmbapptype.Text)
                End If
                MsgBox("Record Updated", , "Update Record")
            End If

            ' Returns to view mode and reloads the grid, so the saved row becomes visible and can
            ' be picked again.
            GetServiceFromGrid = ""
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()

            Me.cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the row with this service plus the current app type and user. If it exists, it sets
    ''' flag to True and reports it. It never sets flag to False.
    ''' </summary>
    Public Sub checkAlready(ByVal ser As String)
        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader
        cmd = New MySqlCommand("select * from extracommision where Service=@service and apptype=@apptype and user=@user", frmcon1)
        cmd.Parameters.AddWithValue("@service", ser)
        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        cmd.Parameters.AddWithValue("@user", cmbUser.Text)
        dr = cmd.ExecuteReader()
        If dr.Read Then
            flag = True
            MsgBox(ser & "+" & cmbapptype.Text & "+" & cmbUser.Text & " Record Already Exist.", , "Exist")
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' The key is GetServiceFromGrid plus the app type and user that the grid click copied into the
    ''' combos.
    ''' </summary>
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        If GetServiceFromGrid <> "" Then
            ' Uses its own connection built from ConStr, which is closed in Finally whether or not
            ' the delete succeeds.
            Dim frmcon2 As New MySqlConnection
            Try
                frmcon2.ConnectionString = ConStr
                If frmcon2.State = ConnectionState.Closed Then frmcon2.Open()
                com = New MySqlCommand("delete from extracommision where service=@service and apptype=@apptype and user=@user", frmcon2)
                com.Parameters.AddWithValue("@service", GetServiceFromGrid)
                com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                com.Parameters.AddWithValue("@user", cmbUser.Text)
                com.ExecuteNonQuery()
                MsgBox("Record Deleted", , "Delete Record")
                ' The dictionary key is user + "+" + lowercased service + "+" + lowercased app
                ' type. For example, user "u1", service "Abc" and type "X" give "u1+abc+x".
                ExtraCommDictionary.Remove(cmbUser.Text & "+" & LCase(GetServiceFromGrid) & "+" & LCase(cmbapptype.Text))
                ClearText()
                ShowGrid()
            Catch ex As Exception
                MsgBox(ex.Message, , "Error in Delete")
            Finally
                frmcon2.Close()
            End Try
            GetServiceFromGrid = ""
        End If
    End Sub

    ''' <summary>
    ''' Discards the edits and returns to view mode with the grid reloaded.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        GetServiceFromGrid = ""
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    ''' <summary>
    ''' Keeps SurChargeActive in step with the checkbox, including when a grid click sets it.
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
        ' Rows are only loaded into the form in view mode, so clicking the grid cannot overwrite
        ' inputs being edited.
        If cmdsave.Enabled = False Then
            pos = dgsms.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Columns 0 to 7 are read in the order the insert writes them: user, service, app
            ' type, flat, percent, commission, quantum and active.
            cmbUser.Text = dgsms.Item(pos, 0)
            GetServiceFromGrid = dgsms.Item(pos, 1)
            cmbapptype.Text = dgsms.Item(pos, 2)


            rdbFlat.Checked = dgsms.Item(pos, 3)
            rdbPer.Checked = dgsms.Item(pos, 4)
            txtComission.Text = dgsms.Item(pos, 5)
            txtQuantam.Text = dgsms.Item(pos, 6)
            chkSurChrgeAct.Checked = dgsms.Item(pos, 7)

            Dim i As Integer
            For i = 0 To chkLstsimtool.Items.Count - 1
                chkLstsimtool.SetItemCheckState(i, CheckState.Unchecked)
            Next
            ' All items were unchecked first, so afterwards only the item whose text equals the
            ' row's service stays checked.
            For i = 0 To chkLstsimtool.Items.Count - 1
                If GetServiceFromGrid = chkLstsimtool.GetItemText(chkLstsimtool.Items(i)) Then
                    chkLstsimtool.SetItemChecked(i, True)
                End If
            Next

        End If
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
