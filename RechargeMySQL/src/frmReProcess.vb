' Keeps the MySQL ReProcess table, one row per channel, through a form that pairs a channel from
' ChannelBalance with six check boxes, each tied to a time box and a buffer box, plus an Active
' flag. Load fills the channel list and calls ShowGrid, and ShowGrid reloads the grid after every
' save, delete or cancel. Clicking a grid row copies its seventeen columns into the controls by
' position. Add or Edit switch the form into edit mode, and Save inserts or updates depending on
' the context field. Delete removes the lowercased channel from ReprocessDict, and Save passes it
' to frmFunction.UpdReprocess.
Imports MySql.Data.MySqlClient
Public Class frmReProcess
    ''' <summary>
    ''' Set True by checkAlready when the channel already has a ReProcess row; cmdsave resets it to
    ''' False before each check.
    ''' </summary>
    Dim flag As Boolean
    ''' <summary>
    ''' Grid row index taken on the last grid click; -1 means no current row.
    ''' </summary>
    Dim pos As Integer
    ''' <summary>
    ''' Holds "Add" or "Edit". Save inserts only when it is exactly "Add" and otherwise updates.
    ''' Save is reachable only after Add or Edit, because browse mode disables cmdsave.
    ''' </summary>
    Dim context As String
    Dim s As String
    ''' <summary>
    ''' Each adapter is created, used for one Fill, then disposed and cleared within the same
    ''' method.
    ''' </summary>
    Dim da1 As MySqlDataAdapter
    Dim da2 As MySqlDataAdapter

    ''' <summary>
    ''' Turns the check boxes and their time and buffer boxes on or off together. The channel combo
    ''' and the buttons are left alone, and any exception is ignored.
    ''' </summary>
    Public Sub EnableText(ByVal enable As Boolean)

        Try
            chkActive.Enabled = enable
            chkInProcess.Enabled = enable
            chkInProcessSucc.Enabled = enable
            chkInProcessFail.Enabled = enable
            chkTimeout.Enabled = enable
            chkTimeoutSucc.Enabled = enable
            chkTimeoutFail.Enabled = enable
            txtInProcess.Enabled = enable
            txtInProcessSucc.Enabled = enable
            txtInProcessFail.Enabled = enable
            txtTimeOut.Enabled = enable
            txtTimeOutSucc.Enabled = enable
            txtTimeOutFail.Enabled = enable
            InProcess_Buffer.Enabled = enable
            InProcess_Succ_Buffer.Enabled = enable
            InProcess_Fail_Buffer.Enabled = enable
            Timeout_Buffer.Enabled = enable
            Timeout_Succ_Buffer.Enabled = enable
            Timeout_Fail_Buffer.Enabled = enable
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Switches between browse mode (True: add, edit, delete on; save, cancel off) and edit mode
    ''' (False: the reverse), so save and cancel are never enabled at the same time as add, edit and
    ''' delete.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)

        Try
            cmdadd.Enabled = enable
            cmdedit.Enabled = enable
            cmdsave.Enabled = Not enable
            cmddelete.Enabled = enable
            cmdcancel.Enabled = Not enable
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds the channel list, zeroes the inputs, puts the form in browse mode and loads the grid,
    ''' all using one connection opened from ConStr.
    ''' </summary>
    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim con As New MySqlConnection
        Dim dt As New DataTable

        Dim i

        Try
            con.ConnectionString = ConStr
            If (con.State = ConnectionState.Closed) Then
                con.Open()
            End If

            ' The adapter is Nothing on entry unless an earlier load threw before it was disposed.
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select ChannelId from ChannelBalance order by ChannelId", con)
            End If
            da1.Fill(dt)
            ' The sentinel goes in first so it sits at the top of the list. Save and delete treat
            ' it as "no channel chosen".
            cmbChannel.Items.Add("---Select---")

            For i = 0 To dt.Rows.Count - 1
                cmbChannel.Items.Add(dt.Rows(i)(0))

            Next

            cmbChannel.SelectedItem = "---Select---"
            ' The integer 0 is converted to the text "0", so a box left untouched saves as zero.
            txtInProcess.Text = 0
            txtInProcessFail.Text = 0
            txtTimeOut.Text = 0
            txtTimeOutSucc.Text = 0
            txtTimeOutFail.Text = 0
            InProcess_Buffer.Text = 0
            InProcess_Fail_Buffer.Text = 0
            Timeout_Buffer.Text = 0
            Timeout_Succ_Buffer.Text = 0
            Timeout_Fail_Buffer.Text = 0

            ' Disabling every input leaves the form read-only until Add, Edit or a grid click.
            EnableText(False)
            EnableButton(True)
            txtInProcess.Enabled = False
            txtInProcessFail.Enabled = False
            txtTimeOut.Enabled = False
            txtTimeOutSucc.Enabled = False
            txtTimeOutFail.Enabled = False
            InProcess_Buffer.Enabled = False
            InProcess_Fail_Buffer.Enabled = False
            Timeout_Buffer.Enabled = False
            Timeout_Succ_Buffer.Enabled = False
            Timeout_Fail_Buffer.Enabled = False
            ' ShowGrid opens its own connection, so it does not depend on con being open.
            ShowGrid()

            ' Clearing the field makes the Nothing check above create a new adapter on the next
            ' load.
            da1.Dispose()
            da1 = Nothing

            con.Close()
        Catch ex As Exception

            ' The message and stack trace are shown together, and Finally still closes the
            ' connection.
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        Finally
            ' Closing a connection that is already closed does not raise an error, so the earlier
            ' Close is harmless.
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads every ReProcess row into the grid and shows the row count. It is called after each
    ''' change so the grid matches the table.
    ''' </summary>
    Private Sub ShowGrid()
        Dim dt As New DataTable
        Dim con As New MySqlConnection
        Try

            con.ConnectionString = ConStr
            If (con.State = ConnectionState.Closed) Then
                con.Open()
            End If

            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from ReProcess order by ChannelId", con)
            End If

            da2.Fill(dt)
            ' For example, three rows in ReProcess display "3 Records".
            lblcount.Text = dt.Rows.Count & " Records"
            ' A new table replaces the data source each time, so grid row positions follow
            ' ChannelId order.
            dgReProcess.DataSource = dt

            da2.Dispose()
            da2 = Nothing

            con.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new record: it enters edit mode and resets the channel to the sentinel, so Save
    ''' refuses to run until a channel is picked.
    ''' </summary>
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click

        Try

            context = "Add"
            txtInProcess.Enabled = False
            txtTimeOut.Enabled = False
            InProcess_Buffer.Enabled = False
            Timeout_Buffer.Enabled = False
            ' After this call every time and buffer box is enabled, whatever the check boxes show.
            EnableText(True)
            EnableButton(False)
            cmbChannel.SelectedItem = "---Select---"


        Catch ex As Exception


        End Try


    End Sub
    ''' <summary>
    ''' Edits the values currently in the controls, normally loaded by a grid click. The row updated
    ''' is the one whose ChannelId matches the combo at save time.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        Try
            context = "Edit"
            EnableText(True)
            EnableButton(False)
        Catch ex As Exception


        End Try

    End Sub

    Private Sub dgReProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgReProcess.Click
        Try

            ' CurrentRowIndex is -1 when the grid has no current row, and the check below returns
            ' early in that case.
            pos = dgReProcess.CurrentRowIndex
            If pos < 0 Then Exit Sub
            cmbChannel.SelectedItem = dgReProcess.Item(pos, 0)

            ' Column positions follow the ReProcess table layout, which is the same order the
            ' insert in cmdsave uses for its VALUES list.
            chkTimeout.Checked = dgReProcess.Item(pos, 1)
            chkInProcess.Checked = dgReProcess.Item(pos, 2)
            txtTimeOut.Text = dgReProcess.Item(pos, 3).ToString
            txtInProcess.Text = dgReProcess.Item(pos, 4).ToString
            Timeout_Buffer.Text = dgReProcess.Item(pos, 5).ToString
            InProcess_Buffer.Text = dgReProcess.Item(pos, 6).ToString
            chkInProcessFail.Checked = dgReProcess.Item(pos, 7)
            txtInProcessFail.Text = dgReProcess.Item(pos, 8).ToString
            InProcess_Fail_Buffer.Text = dgReProcess.Item(pos, 9).ToString

            chkTimeoutSucc.Checked = dgReProcess.Item(pos, 10)
            txtTimeOutSucc.Text = dgReProcess.Item(pos, 11).ToString
            Timeout_Succ_Buffer.Text = dgReProcess.Item(pos, 12).ToString
            chkTimeoutFail.Checked = dgReProcess.Item(pos, 13)
            txtTimeOutFail.Text = dgReProcess.Item(pos, 14).ToString
            Timeout_Fail_Buffer.Text = dgReProcess.Item(pos, 15).ToString
            chkActive.Checked = dgReProcess.Item(pos, 16)
            ' Setting Checked above fires the CheckedChanged handlers, which enable the matching
            ' boxes. This block disables them again so a clicked row stays read-only until Edit.
            txtInProcess.Enabled = False
            txtInProcessFail.Enabled = False
            txtTimeOut.Enabled = False
            txtTimeOutSucc.Enabled = False
            txtTimeOutFail.Enabled = False
            InProcess_Buffer.Enabled = False
            InProcess_Fail_Buffer.Enabled = False
            Timeout_Buffer.Enabled = False
            Timeout_Succ_Buffer.Enabled = False
            Timeout_Fail_Buffer.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the ReProcess row for the channel in the combo, clears the form, returns to browse
    ''' mode and reloads the grid.
    ''' </summary>
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click

        Dim con As New MySqlConnection
        Try


            Dim cmd As MySqlCommand
            ' Returns without a message when no channel is chosen.
            If cmbChannel.Text = "---Select---" Then
                Exit Sub
            End If

            If (con.State = ConnectionState.Closed) Then
                con.ConnectionString = ConStr
                con.Open()
            End If
            ' Uses its own connection from ConStr rather than frmcon1. The channel is passed as a
            ' parameter, not concatenated into the SQL.
            cmd = New MySqlCommand("delete from ReProcess where ChannelId=@ChannelId ", con)
            cmd.Parameters.AddWithValue("@ChannelId", Me.cmbChannel.Text)
            cmd.ExecuteReader()
            MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
            ' Runs only if the delete did not throw. The channel is lowercased, the same form
            ' passed to UpdReprocess after a save.
            ReprocessDict.Remove(LCase(cmbChannel.Text))
            txtInProcess.Enabled = False
            txtInProcessFail.Enabled = False
            txtTimeOut.Enabled = False
            txtTimeOutSucc.Enabled = False
            txtTimeOutFail.Enabled = False
            InProcess_Buffer.Enabled = False
            InProcess_Fail_Buffer.Enabled = False
            Timeout_Buffer.Enabled = False
            Timeout_Succ_Buffer.Enabled = False
            Timeout_Fail_Buffer.Enabled = False

            ' Unchecking fires each CheckedChanged handler, which disables that box pair before
            ' EnableText disables everything.
            chkActive.Checked = False
            chkInProcess.Checked = False
            chkInProcessFail.Checked = False
            chkTimeout.Checked = False
            chkTimeoutSucc.Checked = False
            chkTimeoutFail.Checked = False
            EnableText(False)
            EnableButton(True)
            cmbChannel.SelectedItem = "---Select---"
            ShowGrid()

            con.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        Finally
            con.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Discards the edit without writing to the database: it zeroes the inputs, unchecks the boxes,
    ''' returns to browse mode and reloads the grid.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click


        Try
            txtInProcess.Text = 0
            txtInProcessFail.Text = 0
            txtTimeOut.Text = 0
            txtTimeOutSucc.Text = 0
            txtTimeOutFail.Text = 0
            InProcess_Buffer.Text = 0
            InProcess_Fail_Buffer.Text = 0
            Timeout_Buffer.Text = 0
            Timeout_Succ_Buffer.Text = 0
            Timeout_Fail_Buffer.Text = 0
            chkActive.Checked = False
            chkInProcess.Checked = False
            chkInProcessFail.Checked = False
            chkTimeout.Checked = False
            chkTimeoutSucc.Checked = False
            chkTimeoutFail.Checked = False
            EnableText(False)
            EnableButton(True)
            cmbChannel.SelectedItem = "---Select---"
            ShowGrid()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Closes the form; connections here are opened and closed within each handler.
    ''' </summary>
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Looks up the chosen channel in ReProcess and sets flag with a message when a row exists. If
    ''' the query throws, the exception is ignored and flag keeps its prior value.
    ''' </summary>
    Public Sub checkAlready()

        Try
            Dim cmd As MySqlCommand
            Dim dr As MySqlDataReader


            ' frmcon1 must already be open, since ExecuteReader is called without opening it.
            cmd = New MySqlCommand("select * from ReProcess where ChannelId=@ChannelId ", frmcon1)
            cmd.Parameters.AddWithValue("@ChannelId", Me.cmbChannel.Text)
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                flag = True
                MsgBox("Record Already Exist.", MsgBoxStyle.OkOnly, "Exist")

            End If


            ' The reader must be closed before cmdsave runs its insert on the same frmcon1
            ' connection.
            dr.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the form to ReProcess: it inserts when context is "Add" and the channel is new, and
    ''' updates otherwise. It then refreshes the channel through UpdReprocess and resets the form.
    ''' </summary>
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click


        Try
            Dim cmd As MySqlCommand
            If cmbChannel.Text = "---Select---" Then
                MsgBox("Select a channel.", MsgBoxStyle.OkOnly, "Save")
                Exit Sub
            End If
            If context = "Add" Then

                ' Reset first so a True left over from an earlier duplicate does not block this
                ' insert.
                flag = False

                checkAlready()

                If (flag = False) Then

                    ' VALUES has no column list, so the parameters must stay in the exact column
                    ' order of the ReProcess table (seventeen values).
                    cmd = New MySqlCommand("insert into ReProcess values (@ChannelId,@Timeout,@InProcess,@Timeout_Time,@InProcess_Time,@Timeout_Buffer,@InProcess_Buffer,@InProcess_Fail,@InProcess_Fail_Time,@InProcess_Fail_Buffer,@Timeout_Succ,@Timeout_Succ_Time,@Timeout_Succ_Buffer,@Timeout_Fail,@Timeout_Fail_Time,@Timeout_Fail_Buffer, @Active ) ", frmcon1)
                    cmd.Parameters.AddWithValue("@ChannelId", Me.cmbChannel.Text)
                    cmd.Parameters.AddWithValue("@Timeout", Me.chkTimeout.Checked)
                    cmd.Parameters.AddWithValue("@InProcess", Me.chkInProcess.Checked)
                    ' Time and buffer values go in as the raw text of the boxes, leaving the
                    ' conversion to MySQL.
                    cmd.Parameters.AddWithValue("@Timeout_Time", Me.txtTimeOut.Text)
                    cmd.Parameters.AddWithValue("@InProcess_Time", Me.txtInProcess.Text)
                    cmd.Parameters.AddWithValue("@Timeout_Buffer", Me.Timeout_Buffer.Text)
                    cmd.Parameters.AddWithValue("@InProcess_Buffer", Me.InProcess_Buffer.Text)
                    cmd.Parameters.AddWithValue("@InProcess_Fail", Me.chkInProcessFail.Checked)
                    cmd.Parameters.AddWithValue("@InProcess_Fail_Time", Me.txtInProcessFail.Text)
                    cmd.Parameters.AddWithValue("@InProcess_Fail_Buffer", Me.InProcess_Fail_Buffer.Text)
                    cmd.Parameters.AddWithValue("@Timeout_Succ", Me.chkTimeoutSucc.Checked)
                    cmd.Parameters.AddWithValue("@Timeout_Succ_Time", Me.txtTimeOutSucc.Text)
                    cmd.Parameters.AddWithValue("@Timeout_Succ_Buffer", Me.Timeout_Succ_Buffer.Text)
                    cmd.Parameters.AddWithValue("@Timeout_Fail", Me.chkTimeoutFail.Checked)
                    cmd.Parameters.AddWithValue("@Timeout_Fail_Time", Me.txtTimeOutFail.Text)
                    cmd.Parameters.AddWithValue("@Timeout_Fail_Buffer", Me.Timeout_Fail_Buffer.Text)
                    cmd.Parameters.AddWithValue("@Active", Me.chkActive.Checked)
                    cmd.ExecuteNonQuery()

                    MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                Else : Exit Sub
                End If
            Else
                ' Every column except ChannelId is rewritten. The row is chosen by the channel
                ' text in the combo at save time.
                cmd = New MySqlCommand("Update ReProcess set Timeout= @Timeout, InProcess= @InProcess, Timeout_Time = @Timeout_Time, InProcess_Time = @InProcess_Time, Timeout_Buffer = @Timeout_Buffer, InProcess_Buffer = @InProcess_Buffer ,InProcess_Fail=@InProcess_Fail,InProcess_Fail_Time=@InProcess_Fail_Time,InProcess_Fail_Buffer=@InProcess_Fail_Buffer,Timeout_Succ=@Timeout_Succ,Timeout_Succ_Time=@Timeout_Succ_Time,Timeout_Succ_Buffer=@Timeout_Succ_Buffer,Timeout_Fail=@Timeout_Fail,Timeout_Fail_Time=@Timeout_Fail_Time,Timeout_Fail_Buffer=@Timeout_Fail_Buffer, Active = @Active where ChannelId=@ChannelId ", frmcon1)
                cmd.Parameters.AddWithValue("@Timeout", Me.chkTimeout.Checked)
                cmd.Parameters.AddWithValue("@InProcess", Me.chkInProcess.Checked)
                cmd.Parameters.AddWithValue("@Timeout_Time", Me.txtTimeOut.Text)
                cmd.Parameters.AddWithValue("@InProcess_Time", Me.txtInProcess.Text)
                cmd.Parameters.AddWithValue("@Timeout_Buffer", Me.Timeout_Buffer.Text)
                cmd.Parameters.AddWithValue("@InProcess_Buffer", Me.InProcess_Buffer.Text)
                cmd.Parameters.AddWithValue("@InProcess_Fail", Me.chkInProcessFail.Checked)
                cmd.Parameters.AddWithValue("@InProcess_Fail_Time", Me.txtInProcessFail.Text)
                cmd.Parameters.AddWithValue("@InProcess_Fail_Buffer", Me.InProcess_Fail_Buffer.Text)
                cmd.Parameters.AddWithValue("@Timeout_Succ", Me.chkTimeoutSucc.Checked)
                cmd.Parameters.AddWithValue("@Timeout_Succ_Time", Me.txtTimeOutSucc.Text)
                cmd.Parameters.AddWithValue("@Timeout_Succ_Buffer", Me.Timeout_Succ_Buffer.Text)
                cmd.Parameters.AddWithValue("@Timeout_Fail", Me.chkTimeoutFail.Checked)
                cmd.Parameters.AddWithValue("@Timeout_Fail_Time", Me.txtTimeOutFail.Text)
                cmd.Parameters.AddWithValue("@Timeout_Fail_Buffer", Me.Timeout_Fail_Buffer.Text)
                cmd.Parameters.AddWithValue("@Active", Me.chkActive.Checked)
                ' The order in which parameters are added does not matter, because they are bound
                ' by name.
                cmd.Parameters.AddWithValue("@ChannelId", Me.cmbChannel.Text)
                cmd.ExecuteNonQuery()
                MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
            End If

            ' Reached only after a successful insert or update. A duplicate exits earlier, and an
            ' exception jumps to the Catch.
            frmFunction.UpdReprocess(LCase(cmbChannel.Text))
            chkActive.Checked = False
            chkInProcess.Checked = False
            chkInProcessFail.Checked = False
            chkTimeout.Checked = False
            chkTimeoutSucc.Checked = False
            chkTimeoutFail.Checked = False
            ' Puts the inputs back to the same zero defaults that Load sets.
            txtInProcess.Text = 0
            txtInProcessFail.Text = 0
            txtTimeOut.Text = 0
            txtTimeOutSucc.Text = 0
            txtTimeOutFail.Text = 0
            InProcess_Buffer.Text = 0
            InProcess_Fail_Buffer.Text = 0
            Timeout_Buffer.Text = 0
            Timeout_Succ_Buffer.Text = 0
            Timeout_Fail_Buffer.Text = 0
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            ' The channel resets to the sentinel only after the grid reload, so the next Save
            ' needs a new choice.
            cmbChannel.SelectedItem = "---Select---"

        Catch ex As Exception

            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")

        End Try

    End Sub

    ''' <summary>
    ''' Enables the timeout time and buffer boxes only while the box is checked. It fires both for
    ''' user clicks and when code sets Checked.
    ''' </summary>
    Private Sub lblTimeout_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTimeout.CheckedChanged

        Try

            If chkTimeout.Checked = True Then
                txtTimeOut.Enabled = True
                Timeout_Buffer.Enabled = True

            Else
                txtTimeOut.Enabled = False
                Timeout_Buffer.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enables the in-process time and buffer boxes only while chkInProcess is checked.
    ''' </summary>
    Private Sub chkInProcess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInProcess.CheckedChanged

        Try

            If chkInProcess.Checked = True Then
                txtInProcess.Enabled = True
                InProcess_Buffer.Enabled = True
            Else
                txtInProcess.Enabled = False
                InProcess_Buffer.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Enables the in-process success time and buffer boxes only while chkInProcessSucc is checked.
    ''' </summary>
    Private Sub chkInProcessSucc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInProcessSucc.CheckedChanged

        Try

            If chkInProcessSucc.Checked = True Then
                txtInProcessSucc.Enabled = True
                InProcess_Succ_Buffer.Enabled = True
            Else
                txtInProcessSucc.Enabled = False
                InProcess_Succ_Buffer.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Enables the in-process failure time and buffer boxes only while chkInProcessFail is checked.
    ''' </summary>
    Private Sub chkInProcessFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInProcessFail.CheckedChanged

        Try

            If chkInProcessFail.Checked = True Then
                txtInProcessFail.Enabled = True
                InProcess_Fail_Buffer.Enabled = True
            Else
                txtInProcessFail.Enabled = False
                InProcess_Fail_Buffer.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enables the timeout success time and buffer boxes only while chkTimeoutSucc is checked.
    ''' </summary>
    Private Sub chkTimeoutSucc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimeoutSucc.CheckedChanged

        Try

            If chkTimeoutSucc.Checked = True Then
                txtTimeOutSucc.Enabled = True
                Timeout_Succ_Buffer.Enabled = True
            Else
                txtTimeOutSucc.Enabled = False
                Timeout_Succ_Buffer.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enables the timeout failure time and buffer boxes only while chkTimeoutFail is checked.
    ''' </summary>
    Private Sub chkTimeoutFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimeoutFail.CheckedChanged

        Try

            If chkTimeoutFail.Checked = True Then
                txtTimeOutFail.Enabled = True
                Timeout_Fail_Buffer.Enabled = True
            Else
                txtTimeOutFail.Enabled = False
                Timeout_Fail_Buffer.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
