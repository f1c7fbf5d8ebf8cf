' Maintains the quantum table, where each row belongs to one service application and app type pair
' and holds minimum and maximum amount, allowed and not-allowed amounts, and minimum and maximum
' mobile length. ShowGrid reloads both the grid and the service list. Add or Edit sets context and
' switches the form into entry mode, and Save then inserts or updates depending on that context.
' Clicking a grid row copies it into the fields only while the form is not in entry mode. Delete
' removes the selected pair from the table and from CheckQuantumDictionary.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Public Class frmQuantum
    ''' <summary>
    ''' Set to True by checkAlready when the pair already exists. cmdsave_Click resets it before
    ''' every check.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    ''' <summary>
    ''' context holds "Add" or "Edit". Save inserts only for "Add" and updates for any other value.
    ''' </summary>
    Dim context, s As String
    Dim com As MySqlCommand
    ''' <summary>
    ''' ShowGrid disposes and clears both adapters after a successful fill, so each later call
    ''' builds them again.
    ''' </summary>
    Dim da1, da2 As MySqlDataAdapter
    Public Sub EnableText(ByVal enable As Boolean)
        cmbapptype.Enabled = enable
        cmbsimapp.Enabled = enable
        txtMinAmt.Enabled = enable
        txtMaxAmt.Enabled = enable
        txtAllwdAmt.Enabled = enable
        txtNtAllwdAmt.Enabled = enable
        txtMinMob.Enabled = enable
        txtMaxMob.Enabled = enable
    End Sub
    ''' <summary>
    ''' True means browse mode, with add, edit and delete on. False means entry mode, with only save
    ''' and cancel on. dgsim_Click treats cmdsave.Enabled as the entry-mode marker.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Public Sub ClearText()
        cmbapptype.Text = ""
        cmbsimapp.Text = ""
        txtMinAmt.Clear()
        txtMaxAmt.Clear()
        txtAllwdAmt.Clear()
        txtNtAllwdAmt.Clear()
        txtMinMob.Clear()
        txtMaxMob.Clear()
    End Sub
    ''' <summary>
    ''' Orders rows by ServiceApplication, then apptype, and shows the row count. It binds the
    ''' service combo to GlobalService.Service and then clears both combo selections so they start
    ''' blank.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim dt, dt1 As New DataTable
            ' If an exception stops a call before disposal, the old adapters stay set and are
            ' reused on the next call.
            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from quantum order by ServiceApplication,apptype", frmcon1)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon1)
            End If
            da2.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgsim.DataSource = dt

            da1.Fill(dt1)
            cmbsimapp.DataSource = dt1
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

    Private Sub frmQuantum_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            Me.EnableText(False)
            Me.EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Clears all fields and focuses the service combo, ready for a new pair.
    ''' </summary>
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        Me.cmbsimapp.Focus()
    End Sub

    ''' <summary>
    ''' Does nothing while no service is shown. The service and type combos stay disabled because
    ''' their text is the WHERE key for the update.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If Me.cmbsimapp.Text <> "" Then
            Me.context = "Edit"
            EnableText(True)
            EnableButton(False)
            Me.cmbsimapp.Enabled = False
            Me.cmbapptype.Enabled = False
            Me.txtMinAmt.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click

        Try
            ' Blank allowed or not-allowed amounts are stored as "*". The numeric defaults are
            ' written back into the text boxes, because the parameters read them from there. For
            ' example, a blank max amount is saved as 9999, and blank mobile lengths as 0.
            Dim allowedquantum As String = ""
            Dim NotallowedQuantum As String = ""
            If txtAllwdAmt.Text = "" Then
                allowedquantum = "*"
            Else
                allowedquantum = txtAllwdAmt.Text
            End If
            If txtNtAllwdAmt.Text = "" Then
                NotallowedQuantum = "*"
            Else
                NotallowedQuantum = txtNtAllwdAmt.Text
            End If
            If txtMinAmt.Text = "" Then
                Me.txtMinAmt.Text = 0
            Else
                Me.txtMinAmt.Text = txtMinAmt.Text
            End If
            If txtMaxAmt.Text = "" Then
                Me.txtMaxAmt.Text = 9999
            Else
                Me.txtMaxAmt.Text = txtMaxAmt.Text
            End If
            If txtMinMob.Text = "" Then
                Me.txtMinMob.Text = 0
            Else
                Me.txtMinMob.Text = Me.txtMinMob.Text
            End If
            If txtMaxMob.Text = "" Then
                Me.txtMaxMob.Text = 0
            Else
                Me.txtMaxMob.Text = Me.txtMaxMob.Text
            End If

            ' Both key fields are required. Without them Save returns silently and the form stays
            ' in entry mode.
            If ((Me.cmbsimapp.Text <> "") And (Me.cmbapptype.Text <> "")) Then
                If Me.context = "Add" Then
                    Me.flag = False
                    ' After a duplicate, the insert is skipped and the form stays in entry mode so
                    ' the keys can be changed.
                    Me.checkAlready()
                    If flag = False Then
                        ' The values are positional, so the parameter order must match the table's
                        ' column order.
                        com = New MySqlCommand("insert into Quantum values (@app,@type,@min,@max ,@allowed,@notallowed,@minmob ,@maxmob) ", frmcon1)
                        com.Parameters.AddWithValue("@app", Me.cmbsimapp.Text)
                        com.Parameters.AddWithValue("@type", Me.cmbapptype.Text)
                        com.Parameters.AddWithValue("@min", Me.txtMinAmt.Text)
                        com.Parameters.AddWithValue("@max", Me.txtMaxAmt.Text)
                        com.Parameters.AddWithValue("@allowed", allowedquantum)
                        com.Parameters.AddWithValue("@notallowed", NotallowedQuantum)
                        com.Parameters.AddWithValue("@minmob", txtMinMob.Text)
                        com.Parameters.AddWithValue("@maxmob", txtMaxMob.Text)
                        com.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        Exit Sub
                    End If
                Else
                    ' Only the six value columns change. The pair in the WHERE clause comes from
                    ' the disabled combos.
                    com = New MySqlCommand("update quantum set min=@min,max=@max,AllowedQuantum=@allowed,NotAllowedQuantum=@notallowed,MinMobLength=@minmob,MaxMobLength=@maxmob where ServiceApplication=@app and apptype=@type", frmcon1)
                    com.Parameters.AddWithValue("@min", Me.txtMinAmt.Text)
                    com.Parameters.AddWithValue("@max", Me.txtMaxAmt.Text)
                    com.Parameters.AddWithValue("@allowed", allowedquantum)
                    com.Parameters.AddWithValue("@notallowed", NotallowedQuantum)
                    com.Parameters.AddWithValue("@minmob", txtMinMob.Text)
                    com.Parameters.AddWithValue("@maxmob", txtMaxMob.Text)
                    com.Parameters.AddWithValue("@app", Me.cmbsimapp.Text)
                    com.Parameters.AddWithValue("@type", Me.cmbapptype.Text)
                    com.ExecuteNonQuery()
                    MsgBox("Record Updated", , "Update Record")
                End If
            Else
                Exit Sub
            End If
            ' Runs after either an insert or an update with the saved pair. The form then returns
            ' to browse mode and reloads.
            ObjFunction.UpdateQuantumDict(Me.cmbsimapp.Text, Me.cmbapptype.Text)
            Me.ClearText()
            Me.EnableText(False)
            Me.EnableButton(True)
            Me.ShowGrid()
            Me.cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
        End Try
    End Sub

    Sub checkAlready()
        ' Shares frmcon1 with the insert that follows, so the reader is closed before returning. A
        ' MySqlConnection allows only one open reader at a time.
        Dim com As New MySqlCommand("select * from Quantum where Serviceapplication=@app and apptype=@type ", frmcon1)
        com.Parameters.AddWithValue("@app", Me.cmbsimapp.Text)
        com.Parameters.AddWithValue("@type", Me.cmbapptype.Text)
        Dim dr As MySqlDataReader = com.ExecuteReader
        If dr.Read = True Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Works on its own connection built from ConStr and closes it in Finally, whether or not the
    ''' delete succeeds. The key comes from the combos, which a grid click fills.
    ''' </summary>
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim conn As New MySqlConnection
        Try
            If conn.State = ConnectionState.Closed Then
                conn.ConnectionString = ConStr
                conn.Open()
            End If
            com = New MySqlCommand("delete from Quantum where serviceapplication=@app and apptype=@type ", conn)
            com.Parameters.AddWithValue("@app", Me.cmbsimapp.Text)
            com.Parameters.AddWithValue("@type", Me.cmbapptype.Text)
            ' Running the command through ExecuteReader still executes the delete. The reader is
            ' released when the connection closes in Finally.
            com.ExecuteReader()
            MsgBox("Record Deleted", , "Delete Record")
            ' The dictionary key is the lower-cased service and type joined by "+". For example,
            ' "Mobile" and "Prepaid" give "mobile+prepaid".
            CheckQuantumDictionary.Remove(LCase(Me.cmbsimapp.Text) + "+" + LCase(Me.cmbapptype.Text))
            ClearText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Discards the input, returns to browse mode and reloads the grid and service list.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Me.ClearText()
        Me.EnableText(False)
        Me.EnableButton(True)
        ShowGrid()
        Me.Label1.Focus()
    End Sub

    Private Sub dgsim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgsim.Click
        ' Ignored in entry mode, so a click cannot overwrite the values being typed.
        If Me.cmdsave.Enabled = True Then
            Exit Sub
        End If
        ' CurrentRowIndex is -1 when no row is current, which the next check rejects.
        pos = Me.dgsim.CurrentRowIndex
        If pos < 0 Then
            Exit Sub
        End If
        ' Column indexes 0 to 7 read the fields back in the same positional order the insert
        ' writes them.
        Me.cmbsimapp.Text = Me.dgsim.Item(pos, 0)
        Me.cmbapptype.Text = Me.dgsim.Item(pos, 1)
        Me.txtMinAmt.Text = Me.dgsim.Item(pos, 2)
        Me.txtMaxAmt.Text = Me.dgsim.Item(pos, 3)
        Me.txtAllwdAmt.Text = Me.dgsim.Item(pos, 4)
        Me.txtNtAllwdAmt.Text = Me.dgsim.Item(pos, 5)
        Me.txtMinMob.Text = Me.dgsim.Item(pos, 6)
        Me.txtMaxMob.Text = Me.dgsim.Item(pos, 7)
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
