' Maintains the service_down rows, each identified by user, service and app type and carrying an
' Active flag, through a grid and a set of edit controls. The form has a browse mode and an edit
' mode, and EnableText and EnableButton switch between them together. In browse mode a grid click
' loads a row, and Add, Edit and Delete are available. In edit mode only Save and Cancel work. The
' context field tells Save whether to insert or update, and GetServiceFromGrid carries the service
' picked in the grid into Edit, Delete and Save. After each change ShowGrid reloads the grid, the
' service checklist and the user list.
Imports MySql.Data.MySqlClient
Public Class frmService_Down
    ''' <summary>
    ''' Set to True by checkAlready when a matching row exists. Save resets it before each check and
    ''' reads it to skip the insert and the success message.
    ''' </summary>
    Dim flag As Boolean
    Dim com As MySqlCommand
    Dim dr As MySqlDataReader
    Dim da1, da2, da3 As MySqlDataAdapter
    ''' <summary>
    ''' Holds the service of the row last clicked in the grid. Empty means no row is picked, and
    ''' then Edit and Delete do nothing. Save, Delete and Cancel clear it.
    ''' </summary>
    Dim GetServiceFromGrid As String
    ''' <summary>
    ''' context is "Add" or "Edit", set by those buttons. SurChargeActive holds the surcharge check
    ''' box as 1 or 0 for the Active column.
    ''' </summary>
    Dim context, SurChargeActive As String

    ''' <summary>
    ''' Drops the grid pick, returns to browse mode and reloads the grid and lists.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        GetServiceFromGrid = ""
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
    End Sub
    ''' <summary>
    ''' Opens its own connection and looks for a row with the same service, app type and user. It
    ''' only ever sets flag to True, never to False, so the caller must reset flag before each call.
    ''' </summary>
    Sub checkAlready(ByVal ser As String)
        Dim Mycon As New MySqlConnection(ConStr)
        Using Mycon
            Dim com As New MySqlCommand("select * from service_down where Service=@service and apptype=@apptype and user=@user ", Mycon)
            com.Parameters.AddWithValue("@service", ser)
            com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
            com.Parameters.AddWithValue("@user", cmbUser.Text)
            Using com
                Mycon.Open()
                Using dr As MySqlDataReader = com.ExecuteReader
                    If dr.Read Then
                        flag = True
                        MsgBox(ser & "+" & cmbapptype.Text & "+" & cmbUser.Text & " Record Already Exist.", MsgBoxStyle.OkOnly, "Exist")
                    End If
                End Using
            End Using
        End Using
    End Sub
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click

        ' User and app type come from the combos that the grid click filled, so the delete hits
        ' exactly the row that was picked.
        If GetServiceFromGrid <> "" Then
            Dim Mycon As New MySqlConnection
            Try
                Mycon.ConnectionString = ConStr
                If Mycon.State = ConnectionState.Closed Then
                    Mycon.Open()
                End If
                com = New MySqlCommand("delete from service_down where service=@service and apptype=@apptype and user=@user", Mycon)
                com.Parameters.AddWithValue("@service", GetServiceFromGrid)
                com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                com.Parameters.AddWithValue("@user", cmbUser.Text)
                com.ExecuteReader()
                MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
                ' The in-memory key is the lowercased user, service and app type joined by "+", e.g.
                ' "U1", "Abc", "DTH" gives "u1+abc+dth", as the recharge check looks it up.
                Service_Down_Dictionary.Remove(LCase(cmbUser.Text) & "+" & LCase(GetServiceFromGrid) & "+" & LCase(cmbapptype.Text))
                ClearText()
                ShowGrid()
                Mycon.Close()
            Catch ex As Exception
                ' Closes the connection before reporting the error. GetServiceFromGrid is cleared
                ' whether the delete succeeded or failed.
                If Mycon.State = ConnectionState.Open Then
                    Mycon.Close()
                End If
                MsgBox(ex.Message, , "Error in Delete")
            End Try
            GetServiceFromGrid = ""

        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            Dim r As String = ""
            flag = False
            If chkSurChrgeAct.Checked Then
                SurChargeActive = 1
            Else
                SurChargeActive = 0
            End If

            ' Each checked service is appended with a trailing comma, so checking "A" and "B"
            ' gives "A,B,". With nothing checked, Save stops here.
            If context = "Add" Then
                For Each var As Object In chkLstsimtool.CheckedItems
                    r += var.ToString & ","
                Next
                If r = "" Then
                    MsgBox("Select a service", MsgBoxStyle.OkOnly, "Insert Record")
                    Exit Sub
                End If
            Else
                ' Edit mode works on the single service picked in the grid.
                r = GetServiceFromGrid
            End If
            ' Add mode always produces a trailing comma, so it always takes this branch. The text
            ' up to the last comma is kept and split, so "A,B," becomes "A,B" and then "A" and
            ' "B". A grid service without a comma goes to the single-record branch below.
            If r.Contains(",") Then
                r = r.Substring(0, r.LastIndexOf(","))
                Dim ar() As String = r.Split(",")
                For Each ser As String In ar
                    If context = "Add" Then
                        ' Resetting flag here means an existing service skips only itself. After
                        ' the loop, flag holds the result for the last service alone, and that
                        ' result decides whether "Record Saved" appears.
                        flag = False
                        checkAlready(ser)
                        If flag = False Then
                            ' The values are positional (user, service, apptype, active), which is
                            ' the same column order the grid click reads back.
                            com = New MySqlCommand("insert into service_down values (@user,@service,@apptype,@active) ", frmcon1)
                            com.Parameters.AddWithValue("@user", cmbUser.Text)
                            com.Parameters.AddWithValue("@service", ser)
                            com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                            com.Parameters.AddWithValue("@active", SurChargeActive)
                            com.ExecuteNonQuery()
                            ObjFunction.UpdateService_Down(cmbUser.Text, ser, cmbapptype.Text)
                        End If
                    Else
                        ' Reached in Edit mode only when the picked service text itself contains a
                        ' comma.
                        com = New MySqlCommand("update service_down set Active=@active where service=@service and apptype=@apptype and user=@user", frmcon1)
                        com.Parameters.AddWithValue("@active", SurChargeActive)
                        com.Parameters.AddWithValue("@service", ser)
                        com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        com.Parameters.AddWithValue("@user", cmbUser.Text)
                        com.ExecuteNonQuery()
                        ObjFunction.UpdateService_Down(cmbUser.Text, ser, cmbapptype.Text)
                    End If
                Next
                If flag = False Then
                    MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                End If
            Else
                If context = "Add" Then
                    flag = False
                    checkAlready(r)
                    If flag = False Then
                        com = New MySqlCommand("insert into service_down values (@user,@service,@apptype,@active) ", frmcon1)
                        com.Parameters.AddWithValue("@user", cmbUser.Text)
                        com.Parameters.AddWithValue("@service", r)
                        com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        com.Parameters.AddWithValue("@active", SurChargeActive)
                        com.ExecuteNonQuery()
                        ObjFunction.UpdateService_Down(cmbUser.Text, r, cmbapptype.Text)
                    End If
                Else
                    ' Only Active changes. The user and app type combos are disabled in Edit, so
                    ' the key stays that of the picked row.
                    com = New MySqlCommand("update service_down set Active=@active where service=@service and apptype=@apptype and user=@user", frmcon1)
                    com.Parameters.AddWithValue("@active", SurChargeActive)
                    com.Parameters.AddWithValue("@service", r)
                    com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    com.Parameters.AddWithValue("@user", cmbUser.Text)
                    com.ExecuteNonQuery()
                    ObjFunction.UpdateService_Down(cmbUser.Text, r, cmbapptype.Text)
                End If
                If flag = False Then
                    MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
                End If
            End If
            ' Whatever the branch taken, the form returns to browse mode with fresh data.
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

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
    End Sub

    ''' <summary>
    ''' Needs a grid pick. User and app type are locked because, together with the service, they
    ''' form the key of the update.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If GetServiceFromGrid <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            cmbapptype.Enabled = False
            cmbUser.Enabled = False
        End If
    End Sub


    Private Sub frmService_Down_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GetServiceFromGrid = ""
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub
    Sub EnableText(ByVal enable As Boolean)
        cmbUser.Enabled = enable
        cmbapptype.Enabled = enable
        chkLstsimtool.Enabled = enable
        chkSurChrgeAct.Enabled = enable
    End Sub

    ''' <summary>
    ''' Save and Cancel are on exactly when the other three buttons are off. dgsms_Click relies on
    ''' cmdsave.Enabled to tell the two modes apart.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub

    ''' <summary>
    ''' Leaves GetServiceFromGrid untouched, so a picked row survives an Add that is cancelled.
    ''' </summary>
    Sub ClearText()
        cmbUser.Text = ""
        cmbapptype.Text = ""
        For i As Integer = 0 To chkLstsimtool.Items.Count - 1
            chkLstsimtool.SetItemCheckState(i, CheckState.Unchecked)
        Next
        chkSurChrgeAct.Checked = False
    End Sub
    ''' <summary>
    ''' Rebinds the grid to all rows ordered by service and app type. It rebuilds the checklist from
    ''' GlobalService, which also drops earlier checks. It binds the user combo to userinfo names,
    ''' then sets both combos to index -1 so they start blank.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim t1, t2, t3 As New DataTable
            da1 = New MySqlDataAdapter("select * from service_down order by Service,Apptype", frmcon1)
            da1.Fill(t2)
            dgsms.DataSource = (t2)
            com = New MySqlCommand("select Service from GlobalService", frmcon1)
            ' This reader runs on the shared connection, so it is closed before the user adapter
            ' fills on that same connection.
            dr = com.ExecuteReader
            chkLstsimtool.Items.Clear()
            While dr.Read = True
                chkLstsimtool.Items.Add(dr("Service"))
            End While
            dr.Close()
            da3 = New MySqlDataAdapter("select Uname from userinfo order by uname", frmcon1)
            da3.Fill(t3)
            cmbUser.DataSource = t3
            cmbUser.ValueMember = "Uname"
            cmbUser.SelectedIndex = -1
            cmbapptype.SelectedIndex = -1
            da3.Dispose()
            da3 = Nothing
            da1.Dispose()
            da1 = Nothing

        Catch ex As Exception

            MsgBox(ex.ToString,)

        End Try
    End Sub
    ''' <summary>
    ''' Acts only in browse mode. During Add or Edit, clicks leave the fields alone.
    ''' </summary>
    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        If cmdsave.Enabled = False Then
            Dim selrow As Integer
            selrow = dgsms.CurrentRowIndex
            ' A negative index means there is no current row.
            If selrow < 0 Then Exit Sub
            ' Columns 0 to 3 are read as user, service, app type and active, matching the insert
            ' order.
            cmbUser.Text = dgsms.Item(selrow, 0)
            GetServiceFromGrid = dgsms.Item(selrow, 1)
            cmbapptype.Text = dgsms.Item(selrow, 2)
            chkSurChrgeAct.Checked = dgsms.Item(selrow, 3)
            ' First every item is unchecked, then only the item whose text equals the picked
            ' service is checked, so the list shows that single service.
            For i As Integer = 0 To chkLstsimtool.Items.Count - 1
                chkLstsimtool.SetItemCheckState(i, CheckState.Unchecked)
            Next
            For i As Integer = 0 To chkLstsimtool.Items.Count - 1
                If GetServiceFromGrid = chkLstsimtool.GetItemText(chkLstsimtool.Items(i)) Then
                    chkLstsimtool.SetItemChecked(i, True)
                End If
            Next
        End If

    End Sub

End Class
