' Maintains rows of the PreUssdStkSetting table, each keyed by application and app type, with a
' format, pause, recharge amount and active flag. ShowGrid reloads the grid and the application
' list from GlobalService; it runs on load and after every save, delete and cancel. Add and Edit
' unlock the inputs and switch the buttons so that only Save and Cancel work. Save inserts or
' updates depending on the context field, then refreshes a shared setting through frmFunction
' using lowercased keys. Delete removes the row and its "app+type" entry from PreUssdDictStk.
Imports MySql.Data.MySqlClient

Public Class frmPreUssdStk
    ''' <summary>
    ''' Save sets this to False and then calls checkAlready, which sets it to True when a row with
    ''' the same key already exists.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    ''' <summary>
    ''' context is "Add" or "Edit". It decides whether Save inserts or updates.
    ''' </summary>
    Dim context, s As String
    Dim UssdActive As String
    ''' <summary>
    ''' ShowGrid creates these adapters when needed and disposes them at its end, so each refresh
    ''' builds new ones.
    ''' </summary>
    Dim da1, da2 As MySqlDataAdapter

    Private Sub frmPreUssdStk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call ShowGrid()

            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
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
    ''' <summary>
    ''' Passing False gives edit mode: only Save and Cancel are enabled. Passing True gives browse
    ''' mode, the reverse.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Sub ClearText()
        cmbapptype.Text = ""
        cmbsimapp.Text = ""
        txtsmsformat.Clear()
        txtPause.Text = ""
        txtRechargeAmt.Text = ""
        chkUssdAct.Checked = False
    End Sub
    ''' <summary>
    ''' Each call fills two new tables. The grid rows are sorted by UssdApplication and then
    ''' apptype. Binding a DataSource selects its first item, so both combos are reset to index -1
    ''' afterwards to leave them blank.
    ''' </summary>
    Private Sub ShowGrid()
        Dim dt As DataTable
        Dim ds As DataTable
        Try
            dt = New DataTable

            ds = New DataTable
            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from PreUssdStkSetting order by UssdApplication,apptype", frmcon1)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon1)
            End If

            da1.Fill(ds)
            da2.Fill(dt)
            dgsms.DataSource = dt
            lblcount.Text = dt.Rows.Count & " Records"


            cmbsimapp.DataSource = ds
            cmbsimapp.ValueMember = "Service"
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

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If cmbsimapp.Text <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            ' The update's WHERE clause uses these two fields, so they are locked. Changing them
            ' would make the update hit a different row or no row at all.
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtsmsformat.Focus()
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Dim mysqlcmd As MySqlCommand


        Try

            If chkUssdAct.Checked = True Then
                ' UssdActive is a String, so it holds "1" or "0" and is passed to the command in
                ' that form.
                UssdActive = 1
            Else
                UssdActive = 0
            End If

            ' Both key fields are required. If either is blank, the method returns silently and
            ' the form stays in edit mode.
            If cmbsimapp.Text <> "" And cmbapptype.Text <> "" Then
                If context = "Add" Then
                    flag = False
                    Call checkAlready()
                    If flag = False Then
                        ' The insert has no column list, so the parameter order must match the
                        ' table's column order: app, type, format, pause, amount, active.
                        mysqlcmd = New MySqlCommand("insert into PreUssdStkSetting values (@app,@type,@format,@pause,@amt,@active) ", frmcon1)
                        mysqlcmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
                        mysqlcmd.Parameters.AddWithValue("@type", cmbapptype.Text)
                        mysqlcmd.Parameters.AddWithValue("@format", txtsmsformat.Text)
                        mysqlcmd.Parameters.AddWithValue("@pause", txtPause.Text)
                        mysqlcmd.Parameters.AddWithValue("@amt", txtRechargeAmt.Text)
                        mysqlcmd.Parameters.AddWithValue("@active", UssdActive)
                        mysqlcmd.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        ' On a duplicate key the method returns without resetting, so the user can
                        ' change the values and save again.
                        Exit Sub
                    End If
                Else
                    mysqlcmd = New MySqlCommand("update PreUssdStkSetting set PauseSetting=@pause,UssdFormat=@format,UssdActive=@active,RechargeAmt=@amt where ussdapplication=@app and apptype=@type ", frmcon1)
                    mysqlcmd.Parameters.AddWithValue("@pause", txtPause.Text)
                    mysqlcmd.Parameters.AddWithValue("@format", txtsmsformat.Text)
                    mysqlcmd.Parameters.AddWithValue("@active", UssdActive)
                    mysqlcmd.Parameters.AddWithValue("@amt", txtRechargeAmt.Text)
                    mysqlcmd.Parameters.AddWithValue("@app", cmbsimapp.Text)
                    mysqlcmd.Parameters.AddWithValue("@type", cmbapptype.Text)
                    mysqlcmd.ExecuteNonQuery()
                    MsgBox("Record Updated", , "Update Record")
                End If
            Else
                Exit Sub
            End If

            ' The keys are lowercased here, just as they are for the "app+type" dictionary key
            ' used in delete.
            Call frmFunction.UpdPreUssdSettingStk(LCase(cmbsimapp.Text), LCase(cmbapptype.Text))
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try

    End Sub

    Sub checkAlready()
        Dim cmdcheck As MySqlCommand
        Dim drcheck As MySqlDataReader

        cmdcheck = New MySqlCommand("select * from PreUssdStkSetting where ussdapplication=@app and apptype=@type ", frmcon1)
        cmdcheck.Parameters.AddWithValue("@app", cmbsimapp.Text)
        cmdcheck.Parameters.AddWithValue("@type", cmbapptype.Text)
        drcheck = cmdcheck.ExecuteReader
        ' Reading any row means the key already exists.
        If drcheck.Read = True Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If
        ' The reader must be closed before the insert runs, because it shares the frmcon1
        ' connection. A MySQL connection allows only one open reader at a time.
        drcheck.Close()
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim cmddelete As MySqlCommand

        Try
            cmddelete = New MySqlCommand("delete from PreUssdStkSetting where ussdapplication=@app and apptype=@type ", frmcon1)
            cmddelete.Parameters.AddWithValue("@app", cmbsimapp.Text)
            cmddelete.Parameters.AddWithValue("@type", cmbapptype.Text)
            cmddelete.ExecuteNonQuery()
            MsgBox("Record Deleted", , "Delete Record")
            ' For example, app "Abc" with type "PRE" removes the key "abc+pre".
            PreUssdDictStk.Remove(LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))
            ClearText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        End Try
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        ' While Save is enabled (in add or edit mode), grid clicks are ignored so the values being
        ' typed are not overwritten.
        If cmdsave.Enabled = True Then
        Else
            pos = dgsms.CurrentRowIndex
            ' The row index is checked against the bound table's view count. This guards against
            ' clicks on the new-row line or an empty grid.
            If pos < 0 OrElse pos >= DirectCast(dgsms.DataSource, DataTable).DefaultView.Count Then Exit Sub

            ' The column indexes follow the select * order. Index 4 holds the recharge amount, and
            ' index 5 holds the active flag, which is converted to a Boolean for the checkbox.
            cmbsimapp.Text = dgsms.Item(pos, 0)
            cmbapptype.Text = dgsms.Item(pos, 1)
            txtsmsformat.Text = dgsms.Item(pos, 2)
            txtPause.Text = dgsms.Item(pos, 3)
            chkUssdAct.Checked = dgsms.Item(pos, 5)
            txtRechargeAmt.Text = dgsms.Item(pos, 4)

        End If
    End Sub

    Private Sub chkUssdAct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUssdAct.CheckedChanged

        ' This keeps UssdActive in step with the checkbox. Save also recomputes the value before
        ' it uses it.
        UssdActive = 0
        If chkUssdAct.Checked = True Then
            UssdActive = 1
        Else
            UssdActive = 0
        End If

    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub


End Class
