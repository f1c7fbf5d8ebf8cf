' Maintains the SurPlus_DMT table, where each row gives, for a user, service and application type,
' an amount band (minimum and maximum), a flat or percentage charge with its commission value, and
' an active flag. The form moves between a browse mode, where clicking the grid loads a row into
' the fields, and an edit mode opened by Add or Edit and closed by Save or Cancel; EnableButton
' and EnableText switch between them. Save inserts one row per checked service or updates the
' selected row, and Delete removes it. After a save or delete the in-memory surplus dictionary is
' updated and ShowGrid reloads the lists. The selected row index, its service and the Add/Edit
' context are kept in fields between these clicks.
Imports MySql.Data.MySqlClient
Imports System.Data.Odbc
Imports Microsoft.Office
Public Class frmSurPlus_DMT

    ''' <summary>
    ''' Set to True by checkAlready when a matching band already exists; callers reset it to False
    ''' before each check, since checkAlready never clears it.
    ''' </summary>
    Dim flag As Boolean
    ''' <summary>
    ''' Grid row index of the last clicked row; Save in edit mode and Delete read the stored minimum
    ''' and maximum from columns 6 and 7 of this row to find the record.
    ''' </summary>
    Dim pos As Integer
    ''' <summary>
    ''' context holds "Add" or "Edit" from the button that opened edit mode; Save treats any value
    ''' other than "Add" as an update.
    ''' </summary>
    Dim context, s As String
    ''' <summary>
    ''' Holds "1" or "0" for the Active column, kept in step with the checkbox by its change handler
    ''' and set again on Save.
    ''' </summary>
    Dim SurChargeActive As String
    ''' <summary>
    ''' Service of the row picked in the grid; empty means no row is selected, and Edit and Delete
    ''' then do nothing.
    ''' </summary>
    Dim GetServiceFromGrid As String
    Public com As MySqlCommand
    Dim dr As MySqlDataReader
    Dim da1, da2, da3 As MySqlDataAdapter
    Private Sub frmSurPlus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Starts with no row selected, fields locked and the browse buttons active.
            GetServiceFromGrid = ""
            Call ShowGrid()
            Call EnableText(False)
            Call EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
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
    ''' Add, Edit and Delete are on exactly when Save and Cancel are off, so True gives browse mode
    ''' and False gives edit mode; dgsms_Click tests cmdsave.Enabled to tell the modes apart.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub

    ''' <summary>
    ''' When the active box was checked, unchecking it here also sets SurChargeActive to 0 through
    ''' its change handler.
    ''' </summary>
    Public Sub ClearText()
        cmbUser.Text = ""
        cmbapptype.Text = ""
        For i As Integer = 0 To chkLstsimtool.Items.Count - 1
            chkLstsimtool.SetItemCheckState(i, CheckState.Unchecked)
        Next
        txtMinAmnt.Clear()
        txtComission.Text = ""
        txtMaxAmnt.Text = ""
        chkSurChrgeAct.Checked = False
        rdbFlat.Checked = False
        rdbPer.Checked = False
    End Sub

    ''' <summary>
    ''' Reloads the grid from SurPlus_DMT, the service checklist from GlobalService and the user
    ''' list from userinfo, all over the shared frmcon1 connection, and leaves every combo
    ''' unselected.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            Dim dt1 As New DataTable

            Dim dt2 As New DataTable
            da1 = New MySql.Data.MySqlClient.MySqlDataAdapter("select * from SurPlus_DMT order by Service,Apptype", frmcon1)
            da1.Fill(dt)

            lblcount.Text = dt.Rows.Count & " Records"
            dgsms.DataSource = dt

            chkLstsimtool.Items.Clear()
            com = New MySqlCommand("select Service from GlobalService", frmcon1)
            dr = com.ExecuteReader()
            While dr.Read
                chkLstsimtool.Items.Add(dr("Service"))
            End While
            ' The reader is closed before the next Fill because the MySQL connector allows only
            ' one open reader per connection.
            dr.Close()

            da3 = New MySql.Data.MySqlClient.MySqlDataAdapter("select Uname from userinfo order by uname", frmcon1)
            da3.Fill(dt2)
            cmbUser.DataSource = dt2
            cmbUser.ValueMember = "Uname"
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
        ' Edit mode starts with empty fields; any number of services can be checked, and Save
        ' inserts one row for each.
        context = "Add"
        Call EnableText(True)
        Call EnableButton(False)
        Call ClearText()
        cmbsimapp.Focus()
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If GetServiceFromGrid <> "" Then
            context = "Edit"
            Call EnableText(True)
            Call EnableButton(False)
            ' User, application type and band limits are locked because the update finds the row
            ' by them; the service checklist stays enabled, but Save reads the grid row's service
            ' instead of the checks in edit mode.
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            cmbUser.Enabled = False
            txtMinAmnt.Enabled = False
            txtMaxAmnt.Enabled = False
            txtComission.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The insert lists no column names, so its value order (user, service, apptype, flat, per,
    ''' commission, min, max, active) must follow the table's columns, which dgsms_Click reads as
    ''' columns 0 to 8.
    ''' </summary>
    Private Sub AddSurPlusParameters(ByVal cmd As MySqlCommand, ByVal service As String, ByVal flat As String, ByVal per As String)
        cmd.Parameters.AddWithValue("@user", cmbUser.Text)
        cmd.Parameters.AddWithValue("@service", service)
        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        cmd.Parameters.AddWithValue("@flat", flat)
        cmd.Parameters.AddWithValue("@per", per)
        cmd.Parameters.AddWithValue("@comm", txtComission.Text)
        cmd.Parameters.AddWithValue("@minval", txtMinAmnt.Text)
        cmd.Parameters.AddWithValue("@maxval", txtMaxAmnt.Text)
        cmd.Parameters.AddWithValue("@active", SurChargeActive)
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            Dim rec As Integer

            Dim ApplicableServices, Service As String
            Dim flat, per As String
            ApplicableServices = ""
            ' flat and per become "1" or "0"; both are "0" when neither radio button is checked.
            If rdbFlat.Checked = True Then
                flat = 1
            Else
                flat = 0
            End If

            If rdbPer.Checked = True Then
                per = 1
            Else
                per = 0
            End If

            ' Empty limits default to 10 and 1000 and are written back to the boxes, so
            ' checkAlready and the stored row use the same values.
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


            ' In Add mode each checked service is appended with a trailing comma, for example A
            ' and B give "A,B,"; in edit mode only the selected row's service is used.
            If context = "Add" Then
                For Each item In chkLstsimtool.CheckedItems
                    ApplicableServices = ApplicableServices & item.ToString & ","
                Next
            Else
                ApplicableServices = GetServiceFromGrid
            End If

            ' Trimming from the last comma and splitting turns "A,B," into A and B; a single
            ' checked service gives "A," and also goes this way, yielding just A. Without a comma
            ' the string is the edit row's service, or empty when Add had nothing checked.
            If ApplicableServices.Contains(",") Then

                ApplicableServices = ApplicableServices.Substring(0, ApplicableServices.LastIndexOf(","))
                Dim arr As String() = ApplicableServices.Split(CChar(","))
                For Each Service In arr
                    ' Each service is checked on its own: an existing band is reported by
                    ' checkAlready and skipped while the others are still inserted.
                    If context = "Add" Then
                        flag = False
                        Call checkAlready(Service)
                        If flag = False Then
                            com = New MySqlCommand("insert into SurPlus_DMT values (@user,@service,@apptype,@flat,@per,@comm,@minval,@maxval,@active) ", frmcon1)
                            AddSurPlusParameters(com, Service, flat, per)
                            com.ExecuteNonQuery()
                            ObjFunction.UpdateSurplusDict_DMT(cmbUser.Text, Service, cmbapptype.Text)
                        End If
                    Else
                        ' The old limits come from the grid row at pos, so the row is found by its
                        ' stored band while the values from the boxes are bound to @minval and
                        ' @maxval.
                        com = New MySqlCommand("update SurPlus_DMT set Flat=@flat,Perc=@per,Commision=@comm,MinValuee=@minval,MaxValuee=@maxval,Active=@active where service=@service and apptype=@apptype and user=@user and minvaluee=@oldmin and maxvaluee=@oldmax", frmcon1)
                        AddSurPlusParameters(com, Service, flat, per)
                        com.Parameters.AddWithValue("@oldmin", dgsms.Item(pos, 6))
                        com.Parameters.AddWithValue("@oldmax", dgsms.Item(pos, 7))
                        com.ExecuteNonQuery()
                        ObjFunction.UpdateSurplusDict_DMT(cmbUser.Text, Service, cmbapptype.Text)
                    End If
                Next
                MsgBox("Record Saved", , "Insert Record")
            Else
                If context = "Add" Then
                    flag = False
                    Call checkAlready(ApplicableServices)
                    ' The empty check stops an insert when Add had no service checked.
                    If flag = False AndAlso ApplicableServices <> "" Then
                        com = New MySqlCommand("insert into SurPlus_DMT values (@user,@service,@apptype,@flat,@per,@comm,@minval,@maxval,@active) ", frmcon1)
                        AddSurPlusParameters(com, ApplicableServices, flat, per)
                        com.ExecuteNonQuery()
                        ObjFunction.UpdateSurplusDict_DMT(cmbUser.Text, ApplicableServices, cmbapptype.Text)
                    End If
                Else
                    com = New MySqlCommand("update SurPlus_DMT set Flat=@flat,Perc=@per,Commision=@comm,MinValuee=@minval,MaxValuee=@maxval,Active=@active where service=@service and apptype=@apptype and user=@user and minvaluee=@oldmin and maxvaluee=@oldmax", frmcon1)
                    AddSurPlusParameters(com, ApplicableServices, flat, per)
                    com.Parameters.AddWithValue("@oldmin", dgsms.Item(pos, 6))
                    com.Parameters.AddWithValue("@oldmax", dgsms.Item(pos, 7))
                    com.ExecuteNonQuery()
                    ObjFunction.UpdateSurplusDict_DMT(cmbUser.Text, ApplicableServices, cmbapptype.Text)
                End If
                MsgBox("Record Updated", , "Update Record")
            End If
            ' Returns to browse mode with no row selected and reloads the grid to show the change.
            GetServiceFromGrid = ""
            Call ClearText()
            Call EnableText(False)
            Call EnableButton(True)
            Call ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a row with the same service, application type, user and band limits, reading the
    ''' last four from the form; on a match it sets flag and shows a message.
    ''' </summary>
    Sub checkAlready(ByVal ser As String)
        ' Locals shadow the form's com and dr fields, so the shared fields are left alone.
        Dim com As MySqlCommand
        Dim dr As MySqlDataReader
        com = New MySqlCommand("select * from SurPlus_DMT where Service=@service and apptype=@apptype and user=@user and minvaluee=@minval and maxvaluee=@maxval ", frmcon1)
        com.Parameters.AddWithValue("@service", ser)
        com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        com.Parameters.AddWithValue("@user", cmbUser.Text)
        com.Parameters.AddWithValue("@minval", txtMinAmnt.Text)
        com.Parameters.AddWithValue("@maxval", txtMaxAmnt.Text)
        dr = com.ExecuteReader
        If dr.Read = True Then
            flag = True
            MsgBox(ser & "+" & cmbapptype.Text & "+" & cmbUser.Text & " Record Already Exist.", , "Exist")
        End If
        dr.Close()
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        If GetServiceFromGrid <> "" Then
            ' Delete runs on its own connection built from ConStr, closed on both success and
            ' error, while ShowGrid still reads through frmcon1.
            Dim con1 As New MySqlConnection
            Try
                con1.ConnectionString = ConStr
                If con1.State = ConnectionState.Closed Then
                    con1.Open()
                End If
                ' Deletes the band picked in the grid: its service, application type, user and stored range.
                com = New MySqlCommand("delete from SurPlus_DMT where service=@service and apptype=@apptype and user=@user and minvaluee=@oldmin and maxvaluee=@oldmax", con1)
                com.Parameters.AddWithValue("@oldmin", dgsms.Item(pos, 6))
                com.Parameters.AddWithValue("@oldmax", dgsms.Item(pos, 7))
                com.Parameters.AddWithValue("@service", GetServiceFromGrid)
                com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                com.Parameters.AddWithValue("@user", cmbUser.Text)
                com.ExecuteReader()
                MsgBox("Record Deleted", , "Delete Record")
                ' The dictionary key joins user, lowercased service and lowercased application
                ' type with "+", for example user u1, service Mobile, type App gives
                ' "u1+mobile+app".
                DMT_SurPlusDictionary.Remove(cmbUser.Text + "+" + LCase(GetServiceFromGrid) + "+" + LCase(cmbapptype.Text))
                Call ClearText()
                Call ShowGrid()
                con1.Close()
            Catch ex As Exception
                If con1.State = ConnectionState.Open Then
                    con1.Close()
                End If
                MsgBox(ex.Message, , "Error in Delete")
            End Try
            ' The selection is cleared whether or not the delete succeeded.
            GetServiceFromGrid = ""
        End If
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' Discards entered values and returns to browse mode; reloading the grid also resets the
        ' combo selections.
        Call ClearText()
        Call EnableText(False)
        Call EnableButton(True)
        GetServiceFromGrid = ""
        Call ShowGrid()
        Label1.Focus()
    End Sub

    Private Sub chkSurChrgeAct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSurChrgeAct.CheckedChanged
        ' Keeps SurChargeActive as "1" or "0" to match the box; this also runs when dgsms_Click or
        ' ClearText changes the box.
        SurChargeActive = 0
        If chkSurChrgeAct.Checked = True Then
            SurChargeActive = 1
        Else
            SurChargeActive = 0
        End If
    End Sub

    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        Dim incr, lstcount As Integer
        ' Rows load only in browse mode, so clicking the grid while adding or editing leaves the
        ' typed fields as they are.
        If cmdsave.Enabled = False Then
            pos = dgsms.CurrentRowIndex
            ' CurrentRowIndex is negative when no row is current.
            If pos < 0 Then Exit Sub
            cmbUser.Text = dgsms.Item(pos, 0)
            GetServiceFromGrid = dgsms.Item(pos, 1)
            cmbapptype.Text = dgsms.Item(pos, 2)
            ' Grid values convert to Boolean for the radio buttons and checkbox, so stored 1 and 0
            ' check and uncheck them.
            rdbFlat.Checked = dgsms.Item(pos, 3)
            rdbPer.Checked = dgsms.Item(pos, 4)
            txtComission.Text = dgsms.Item(pos, 5)
            txtMinAmnt.Text = dgsms.Item(pos, 6)
            txtMaxAmnt.Text = dgsms.Item(pos, 7)

            chkSurChrgeAct.Checked = dgsms.Item(pos, 8)

            ' All services are unchecked first, so only the one whose text matches the row's
            ' service exactly stays checked.
            For incr = 0 To chkLstsimtool.Items.Count - 1
                chkLstsimtool.SetItemCheckState(incr, CheckState.Unchecked)
            Next

            For i As Integer = 0 To chkLstsimtool.Items.Count - 1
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
