' A Windows Forms editor for rows of the zalnolio table, where each row is identified by setting
' name, service and app type together. A grid lists every row, and input controls hold the fields
' of one row. EnableText and EnableButton switch the form between a browse mode (inputs locked;
' Add, Edit and Delete enabled) and an entry mode (inputs open; Save and Cancel enabled). The
' context string tells Save whether to insert or update. Successful saves, deletes and cancels
' reload the grid through ShowGrid, and saves and deletes also keep RgSettingDictionary in step
' with the table.
Imports MySql.Data.MySqlClient
Public Class frmZalnoLio
    ''' <summary>
    ''' Set to True by checkAlready when a row with the same three-column key exists. cmdsave_Click
    ''' resets it to False before each check.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    ''' <summary>
    ''' Holds "Add" or "Edit", set by the matching buttons. Any other value, including the initial
    ''' Nothing, sends Save down the update branch.
    ''' </summary>
    Dim context, s As String
    Public com As MySqlCommand
    ''' <summary>
    ''' Created on demand in ShowGrid and disposed and cleared at its end, so each successful call
    ''' builds fresh adapters.
    ''' </summary>
    Dim da1, da2 As MySqlDataAdapter

    Public Sub EnableText(ByVal enable As Boolean)
        cmbSettingName.Enabled = enable
        cmbapptype.Enabled = enable
        cmbsimapp.Enabled = enable
        txtName.Enabled = enable
        txtmob.Enabled = enable
        txtPin.Enabled = enable
        txtfrom.Enabled = enable
    End Sub

    ''' <summary>
    ''' Save and Cancel always take the opposite state of the other buttons, so True gives browse
    ''' mode and False gives entry mode.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub

    Public Sub ClearText()
        cmbSettingName.Text = ""
        cmbapptype.Text = ""
        cmbsimapp.Text = ""
        txtName.Clear()
        txtmob.Clear()
        txtPin.Clear()
        txtfrom.Clear()
    End Sub

    Private Sub frmRechargeApi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            Dim sid As New DataTable
            ' If an exception skips the disposal at the end, the adapter kept here is reused on
            ' the next call.
            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from zalnolio order by service,apptype", frmcon)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon)
            End If
            da2.Fill(dt)
            ' For example, a table with three rows shows "3 Records".
            lblcount.Text = dt.Rows.Count & " Records"
            dgsms.DataSource = dt
            da1.Fill(sid)
            ' The service list comes from GlobalService, not from zalnolio, so services that have
            ' no setting yet can still be chosen.
            cmbsimapp.DataSource = sid
            cmbsimapp.ValueMember = "Service"
            ' Setting -1 clears the default selection, so neither combo silently shows its first
            ' item after a reload.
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
        ' Editing needs a service already in the form, normally copied there by a grid click. The
        ' three key fields stay locked because the update locates its row by them.
        If cmbsimapp.Text <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            cmbSettingName.Enabled = False
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtmob.Focus()
        End If

    End Sub

    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        ' While Save is enabled (entry mode), grid clicks are ignored so that pending input is not
        ' overwritten.
        If cmdsave.Enabled = True Then
            Exit Sub
        End If
        pos = dgsms.CurrentRowIndex
        If pos < 0 Then Exit Sub
        ' Columns 0 to 6 are read as setting name, service, app type, name, mobile, PIN and from,
        ' which is the same order the insert uses.
        cmbSettingName.Text = dgsms.Item(pos, 0).ToString
        cmbsimapp.Text = dgsms.Item(pos, 1).ToString
        cmbapptype.Text = dgsms.Item(pos, 2).ToString
        txtName.Text = dgsms.Item(pos, 3).ToString
        txtmob.Text = dgsms.Item(pos, 4).ToString
        txtPin.Text = dgsms.Item(pos, 5).ToString
        txtfrom.Text = dgsms.Item(pos, 6).ToString
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        ' Delete opens its own connection from ConStr rather than using the shared ones. The
        ' Finally block closes it whether the delete succeeds or fails.
        Dim cn As New MySqlConnection
        Try
            If cn.State = ConnectionState.Closed Then
                cn.ConnectionString = ConStr
                cn.Open()
            End If
            com = New MySqlCommand("delete from zalnolio where service=@service and apptype=@apptype and settingname=@settingname ", cn)
            com.Parameters.AddWithValue("@service", cmbsimapp.Text)
            com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
            com.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            com.ExecuteReader()
            MsgBox("Record Deleted", , "Delete Record")
            ' The dictionary key is the setting name, service and app type, lowercased and joined
            ' with "+". For example, "S1", "Svc" and "Pre" give "s1+svc+pre". The key is removed
            ' only after the delete command has run without error.
            RgSettingDictionary.Remove(LCase(cmbSettingName.Text) & "+" & LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))

            ClearText()
            ShowGrid()
            cn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        Finally
            cn.Close()
        End Try
    End Sub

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

    Sub checkAlready()
        ' Matches on the same three-column key used by update and delete.
        Dim cmd As New MySqlCommand("select * from zalnolio where service=@service and apptype=@apptype and settingname=@settingname", frmcon1)
        cmd.Parameters.AddWithValue("@service", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
        Dim dr As MySqlDataReader = cmd.ExecuteReader

        If dr.Read Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If

        ' The reader must be closed before Save runs its insert on the same frmcon1 connection,
        ' because the connector allows only one open reader per connection.
        dr.Close()
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try

            ' Service and app type are required, but the setting name may be empty.
            If cmbsimapp.Text <> "" And cmbapptype.Text <> "" Then
                If context = "Add" Then
                    flag = False
                    checkAlready()
                    If flag = False Then
                        ' No column list is given, so the parameter order must match the table's
                        ' column order.
                        Dim cmd As New MySqlCommand("insert into zalnolio values (@settingname,@service,@apptype,@rgname,@rgmob,@rgpin,@rgfrom) ", frmcon1)
                        cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                        cmd.Parameters.AddWithValue("@service", cmbsimapp.Text)
                        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        cmd.Parameters.AddWithValue("@rgname", txtName.Text)
                        cmd.Parameters.AddWithValue("@rgmob", txtmob.Text)
                        cmd.Parameters.AddWithValue("@rgpin", txtPin.Text)
                        cmd.Parameters.AddWithValue("@rgfrom", txtfrom.Text)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        ' On a duplicate key, the form stays in entry mode so the key can be
                        ' changed and saved again.
                        Exit Sub
                    End If
                Else
                    Dim cmd As New MySqlCommand("update zalnolio set rgname=@rgname,RgMob=@rgmob,Rgpin=@rgpin,RgFrom=@rgfrom where service=@service and apptype=@apptype and settingname=@settingname ", frmcon1)
                    cmd.Parameters.AddWithValue("@rgname", txtName.Text)
                    cmd.Parameters.AddWithValue("@rgmob", txtmob.Text)
                    cmd.Parameters.AddWithValue("@rgpin", txtPin.Text)
                    cmd.Parameters.AddWithValue("@rgfrom", txtfrom.Text)
                    cmd.Parameters.AddWithValue("@service", cmbsimapp.Text)
                    cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Updated", , "Update Record")
                End If
            Else
                Exit Sub
            End If

            ' Runs after either an insert or an update, so the dictionary entry for this key
            ' reflects the values just written.
            ObjFunction.UpdateRgSetting(cmbsimapp.Text, cmbapptype.Text, cmbSettingName.Text)
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub cmbSettingName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.DropDown
        Try
            Dim lst As New List(Of String)
            ' The list is rebuilt each time the dropdown opens, so setting names added since the
            ' form loaded also appear.
            cmbSettingName.Items.Clear()
            Dim cmd As New MySqlCommand("SELECT distinct(settingname) as sett from zalnolio", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            Do While dr.Read
                lst.Add(dr("sett").ToString)
            Loop
            dr.Close()
            cmbSettingName.Items.AddRange(lst.ToArray())
        Catch ex As Exception
            MsgBox(ex.Message.ToCharArray)
        End Try

    End Sub

    Private Sub cmbSettingName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSettingName.SelectedIndexChanged
        Try
            ' Copies the first row found with the chosen setting name into the other inputs as a
            ' starting point. With no ORDER BY, which of several matching rows is returned is not
            ' fixed.
            Dim cmd As New MySqlCommand("SELECT * from zalnolio where settingname=@settingname limit 1", frmcon)
            cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            Dim dr As MySqlDataReader = cmd.ExecuteReader

            If dr.Read Then
                cmbsimapp.Text = dr("service").ToString
                cmbapptype.Text = dr("AppType").ToString
                txtName.Text = dr("RgName").ToString
                txtmob.Text = dr("RgMob").ToString
                ' The PIN is not copied, so txtPin keeps whatever it already held.
                txtfrom.Text = dr("RgFrom").ToString
            End If

            dr.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
