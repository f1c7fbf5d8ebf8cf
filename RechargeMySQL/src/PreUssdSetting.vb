' Maintains rows of the PreUssdSetting table, keyed by USSD application and app type, in a grid
' with edit fields, and fills the application combo from GlobalService. Add and Edit set the
' context field and switch the form into edit mode through EnableText and EnableButton. Save then
' inserts or updates on frmcon1, calls frmFunction.UpdPreUssdSetting and reloads the grid. Delete
' removes the row on its own connection and drops the matching lowercase "app+type" entry from
' PreUssdDict.
Imports MySql.Data.MySqlClient
Public Class PreUssdSetting
    ''' <summary>
    ''' Reset to False by Save before checkAlready, which sets it to True when the key already
    ''' exists.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    ''' <summary>
    ''' Holds "Add" or "Edit"; Save treats any value other than "Add" as an update.
    ''' </summary>
    Dim context As String
    Dim s As String
    ''' <summary>
    ''' The integers assigned to it are stored as the strings "1" or "0".
    ''' </summary>
    Dim UssdActive As String
    ''' <summary>
    ''' Created only when Nothing and disposed at the end of ShowGrid, so each successful reload
    ''' builds fresh adapters.
    ''' </summary>
    Dim da1, da2 As MySqlDataAdapter
    Private Sub PreUssdSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form starts in browse mode: inputs are locked, Add/Edit/Delete are on, and
            ' Save/Cancel are off.
            Call ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
        End Try
    End Sub
    Sub EnableText(ByVal enable As Boolean)
        cmbapptype.Enabled = enable
        cmbsimapp.Enabled = enable
        txtsmsformat.Enabled = enable
        txtPause.Enabled = enable
        chkUssdAct.Enabled = enable
        txtRechargeAmt.Enabled = enable
    End Sub
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        ' Save and Cancel are the inverse of the other buttons, so one call switches between
        ' browse and edit modes.
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Public Sub ClearText()
        cmbapptype.Text = ""
        cmbsimapp.Text = ""
        txtsmsformat.Clear()
        txtPause.Text = ""
        txtRechargeAmt.Text = ""
        chkUssdAct.Checked = False
    End Sub
    Private Sub ShowGrid()
        Dim cn, cn1 As New MySqlConnection
        Dim dt, dt1 As DataTable
        Try
            dt = New DataTable
            dt1 = New DataTable
            cn.ConnectionString = ConStr
            cn1.ConnectionString = ConStr
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            If cn1.State = ConnectionState.Closed Then
                cn1.Open()
            End If
            ' If an earlier call failed before the reset below, the old adapter is reused here
            ' instead of being rebuilt.
            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from PreUssdSetting order by UssdApplication,apptype", cn1)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", cn)
            End If
            da2.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgsms.DataSource = dt
            da1.Fill(dt1)
            cmbsimapp.DataSource = dt1
            cmbsimapp.ValueMember = "Service"
            ' Clearing the selection stops the combos from showing the first service after
            ' binding.
            cmbsimapp.SelectedIndex = -1
            cmbapptype.SelectedIndex = -1
            da2.Dispose()
            da2 = Nothing
            da1.Dispose()
            da1 = Nothing
            cn.Close()
            cn1.Close()
        Catch ex As Exception
            cn.Close()
            cn1.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
    End Sub
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        ' Edit needs an application in the combo, which a grid click normally supplies.
        If Not cmbsimapp.Text = "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            ' The key fields stay locked so that the update's WHERE clause still matches the row
            ' that was loaded.
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtsmsformat.Focus()
        End If
    End Sub
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Dim cmd As MySqlCommand
        Try
            If chkUssdAct.Checked = True Then
                UssdActive = 1
            Else
                UssdActive = 0
            End If
            ' Both key fields are required; if either is empty, Save returns with the form still
            ' in edit mode.
            If cmbsimapp.Text <> "" And cmbapptype.Text <> "" Then
                If context = "Add" Then
                    flag = False
                    ' On a duplicate, checkAlready shows a message and sets flag, and Exit Sub
                    ' keeps the inputs open for correction.
                    checkAlready()
                    If Not flag Then
                        ' The VALUES list follows the table's column order: application, type,
                        ' format, pause, amount, active. The grid click reads the columns by the
                        ' same positions.
                        cmd = New MySqlCommand("insert into PreUssdSetting values (@app,@apptype,@format,@pause,@amt,@active) ", frmcon1)
                        cmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
                        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        cmd.Parameters.AddWithValue("@format", txtsmsformat.Text)
                        cmd.Parameters.AddWithValue("@pause", txtPause.Text)
                        cmd.Parameters.AddWithValue("@amt", txtRechargeAmt.Text)
                        cmd.Parameters.AddWithValue("@active", UssdActive)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        Exit Sub
                    End If
                Else
                    cmd = New MySqlCommand("update PreUssdSetting set PauseSetting=@pause,UssdFormat=@format,UssdActive=@active,RechargeAmt=@amt where ussdapplication=@app and apptype=@apptype ", frmcon1)
                    cmd.Parameters.AddWithValue("@pause", txtPause.Text)
                    cmd.Parameters.AddWithValue("@format", txtsmsformat.Text)
                    cmd.Parameters.AddWithValue("@active", UssdActive)
                    cmd.Parameters.AddWithValue("@amt", txtRechargeAmt.Text)
                    cmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
                    cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Updated", , "Update Record")
                End If
            Else
                Exit Sub
            End If
            ' Keys are lowercased here, matching the lowercase keys that Delete removes from
            ' PreUssdDict.
            frmFunction.UpdPreUssdSetting(LCase(cmbsimapp.Text), LCase(cmbapptype.Text))
            Call ClearText()
            EnableText(False)
            EnableButton(True)
            Call ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Runs on frmcon1, which must already be open. The reader is closed before returning so the
    ''' following insert can use the same connection.
    ''' </summary>
    Public Sub checkAlready()
        Dim cmd As MySqlCommand
        Dim dtr As MySqlDataReader
        cmd = New MySqlCommand("select * from PreUssdSetting where ussdapplication=@app and apptype=@apptype ", frmcon1)
        cmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        dtr = cmd.ExecuteReader()
        If dtr.Read Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If
        dtr.Close()
    End Sub
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim cmd As MySqlCommand
        Dim cn As MySqlConnection
        Try
            cn = New MySqlConnection
            If cn.State = ConnectionState.Closed Then
                cn.ConnectionString = ConStr
                cn.Open()
            End If
            cmd = New MySqlCommand("delete from PreUssdSetting where ussdapplication=@app and apptype=@apptype ", cn)
            cmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
            cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
            cmd.ExecuteNonQuery()
            MsgBox("Record Deleted", , "Delete Record")
            ' For example, application "Svc" and type "Pre" give the key "svc+pre".
            PreUssdDict.Remove(LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))
            Call ClearText()
            Call ShowGrid()
            cn.Close()
        Catch ex As Exception
            ' cn is Nothing only if creating the connection threw.
            If cn IsNot Nothing Then cn.Close()
            MsgBox(ex.Message, , "Error in Delete")
        End Try
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Call ClearText()
        EnableText(False)
        EnableButton(True)
        Call ShowGrid()
        ' Moves focus to the label so that none of the disabled inputs keeps it.
        Label1.Focus()
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
    Private Sub chkUssdAct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUssdAct.CheckedChanged
        ' Keeps UssdActive in step with the checkbox, although Save sets it again from the
        ' checkbox before writing.
        UssdActive = 0
        If chkUssdAct.Checked = True Then
            UssdActive = 1
        Else
            UssdActive = 0
        End If
    End Sub
    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        ' Save is disabled only in browse mode, so clicking the grid while editing leaves the
        ' inputs unchanged.
        If cmdsave.Enabled = False Then
            pos = dgsms.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Item(row, column) reads by column position from the select * result; column 5 is
            ' converted to Boolean for the checkbox.
            cmbsimapp.Text = dgsms.Item(pos, 0)
            cmbapptype.Text = dgsms.Item(pos, 1)
            txtsmsformat.Text = dgsms.Item(pos, 2)
            txtPause.Text = dgsms.Item(pos, 3)
            chkUssdAct.Checked = dgsms.Item(pos, 5)
            txtRechargeAmt.Text = dgsms.Item(pos, 4)
        End If
    End Sub
End Class
