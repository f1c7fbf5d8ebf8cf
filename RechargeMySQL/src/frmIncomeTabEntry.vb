''' <summary>
''' Maintains the incometable rows, each keyed by service and application type and holding a
''' purchase and a sell value, through a grid and four entry fields. The form switches between a
''' browse mode, where Add, Edit and Delete are live and the fields are locked, and an entry mode,
''' where only Save and Cancel are live. Add or Edit records which kind of save is pending in
''' context, Save runs the matching insert or update, and every completed action reloads the grid
''' through ShowGrid. Before an insert, checkAlready reports a duplicate key by setting flag, so
''' flag must be cleared before it is called.
''' </summary>
Public Class frmIncomeTabEntry
    Dim flag As Boolean
    Dim pos As Integer
    Dim context As String
    Dim s As String
    Private Sub frmIncomeTabEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try

    End Sub

    Sub EnableText(ByVal enable As Boolean)
        cmbapptype.Enabled = enable
        cmbsimapp.Enabled = enable

        txtsell.Enabled = enable
        txtpurchase.Enabled = enable
    End Sub

    ''' <summary>
    ''' Save and Cancel always take the opposite state of the other buttons, so passing True gives
    ''' browse mode and False gives entry mode.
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
        txtpurchase.Clear()
        txtsell.Clear()
    End Sub
    ''' <summary>
    ''' Rebinds the grid to the full table, sorted by service and then apptype, and refills the
    ''' service combo from GlobalService; for example, three rows set the label to "3 Records".
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim dt, dt1 As New DataTable
            da = New MySql.Data.MySqlClient.MySqlDataAdapter("select * from incometable order by service,apptype", frmcon1)
            da.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgIncomeTab.DataSource = dt
            da = New MySql.Data.MySqlClient.MySqlDataAdapter("select Service from GlobalService", frmcon1)
            da.Fill(dt1)
            cmbsimapp.DataSource = dt1
            cmbsimapp.ValueMember = "Service"
            ' Clearing the selection after binding leaves the service combo empty instead of
            ' showing the first service from the list.
            cmbsimapp.SelectedIndex = -1

            cmbapptype.SelectedIndex = -1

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

    ''' <summary>
    ''' Editing needs a row picked from the grid first, so with no service shown the click does
    ''' nothing.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If cmbsimapp.Text = "" Then

        Else
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            ' Service and apptype form the where clause of the update, so they stay locked and the
            ' save changes the row that was picked.
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtpurchase.Focus()
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click

        Try
            If cmbsimapp.Text = "" Or (cmbapptype.Text = "") Or cmbapptype.Text = "" Then Exit Sub


            If context = "Add" Then
                ' checkAlready only ever sets flag to True, so it is cleared here to stop a
                ' duplicate found on an earlier save from blocking this one.
                flag = False
                checkAlready()

                If flag = False Then
                    Using frmcon1 As New MySql.Data.MySqlClient.MySqlConnection(ConStr)
                        ' With no column list, the values go in by position, so the table's
                        ' columns must be in the order service, apptype, purchase, sell.
                        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("insert into incometable values (@service,@apptype,@purchase,@sell) ", frmcon1)
                            cmd.Parameters.AddWithValue("@service", cmbsimapp.Text)
                            cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                            cmd.Parameters.AddWithValue("@purchase", txtpurchase.Text)
                            cmd.Parameters.AddWithValue("@sell", txtsell.Text)
                            frmcon1.Open()
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using

                    MsgBox("Record Saved", , "Insert Record")
                Else
                    Exit Sub
                End If
            Else
                Using frmcon1 As New MySql.Data.MySqlClient.MySqlConnection(ConStr)
                    Using cmd As New MySql.Data.MySqlClient.MySqlCommand("update incometable set purchase=@purchase,sell=@sell where service=@service and apptype=@apptype", frmcon1)
                        cmd.Parameters.AddWithValue("@purchase", txtpurchase.Text)
                        cmd.Parameters.AddWithValue("@sell", txtsell.Text)
                        cmd.Parameters.AddWithValue("@service", cmbsimapp.Text)
                        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        frmcon1.Open()
                        cmd.ExecuteNonQuery()
                    End Using
                End Using

                MsgBox("Record Updated", , "Update Record")
            End If
            ' Returns the form to browse mode and reloads the grid so the saved row shows up.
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
    ''' Deletes the row whose service and apptype are currently shown in the combos, usually filled
    ''' in by a click on the grid.
    ''' </summary>
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Try

            Using frmcon1 As New MySql.Data.MySqlClient.MySqlConnection(ConStr)
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand("delete from incometable where service=@service and apptype=@apptype ", frmcon1)
                    cmd.Parameters.AddWithValue("@service", cmbsimapp.Text)
                    cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    frmcon1.Open()

                    cmd.ExecuteNonQuery()
                End Using
            End Using
            MsgBox("Record Deleted", , "Delete Record")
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
    End Sub

    Private Sub dgIncomeTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgIncomeTab.Click
        ' An enabled Save button means entry mode, so grid clicks are ignored and cannot overwrite
        ' fields being typed in.
        If cmdsave.Enabled = True Then
            Exit Sub
        End If

        pos = dgIncomeTab.CurrentRowIndex
        If pos < 0 Then Exit Sub
        ' The grid columns are read by index in the same order the insert uses: service, apptype,
        ' purchase, sell.
        cmbsimapp.Text = dgIncomeTab.Item(pos, 0)
        cmbapptype.Text = dgIncomeTab.Item(pos, 1)
        txtpurchase.Text = dgIncomeTab.Item(pos, 2)
        txtsell.Text = dgIncomeTab.Item(pos, 3)

    End Sub

    ''' <summary>
    ''' Looks up the pending service and apptype pair and, if any row matches, sets flag and warns
    ''' the user. A missing row leaves flag as it was.
    ''' </summary>
    Sub checkAlready()

        Using obj As New MySql.Data.MySqlClient.MySqlConnection(ConStr)
            Using objCMD As New MySql.Data.MySqlClient.MySqlCommand("select * from incometable where service=@service and apptype=@apptype", obj)
                objCMD.Parameters.AddWithValue("@service", cmbsimapp.Text)
                objCMD.Parameters.AddWithValue("@apptype", cmbapptype.Text)

                objCMD.CommandTimeout = 14400
                obj.Open()
                Using objDR As MySql.Data.MySqlClient.MySqlDataReader = objCMD.ExecuteReader

                    If objDR.Read = True Then
                        flag = True

                        MsgBox("Record Already Exist.", , "Exist")
                    End If
                End Using
            End Using
        End Using
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Close()
    End Sub
End Class
