' Lets the user view, add, edit and delete rows of the Yahoosetting table. A grid lists every row,
' and the edit fields are filled either by clicking a grid row or by picking a setting name. Add
' and Edit switch the form into an editing state and record which one in context; Save then
' inserts or updates to match, and refreshes the grid. A row is identified by setting name, SMS
' application and app type together, and that same triple is used to update or remove the entry in
' the in-memory settings dictionary. Queries run on the shared connection frmcon1, except Delete,
' which opens its own connection from ConStr.
Imports MySql.Data.MySqlClient

Public Class frmYahooSetting
    ''' <summary>
    ''' Set to True by checkAlready when a matching row already exists; Save resets it to False
    ''' before each check because the field keeps its last value.
    ''' </summary>
    Dim flag As Boolean
    ''' <summary>
    ''' Grid row index taken from the last grid click.
    ''' </summary>
    Dim pos As Integer
    ''' <summary>
    ''' Holds "Add" or "Edit"; Save treats any value other than "Add" as an update.
    ''' </summary>
    Dim context As String
    Dim s As String
    ''' <summary>
    ''' Both adapters are created on demand in ShowGrid and disposed at its end, so every call
    ''' builds fresh ones.
    ''' </summary>
    Dim da1, da2 As MySqlDataAdapter

    ''' <summary>
    ''' Fills the grid and the SMS application list, then leaves the form in browse state, with
    ''' fields locked and Add, Edit and Delete usable.
    ''' </summary>
    Private Sub frmYahooSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Sub EnableText(ByVal enable As Boolean)
        cmbSettingName.Enabled = enable
        cmbapptype.Enabled = enable
        cmbsimapp.Enabled = enable
        txtsmsformat.Enabled = enable
        txtsmsfrom.Enabled = enable
        txtsmsto.Enabled = enable
    End Sub


    ''' <summary>
    ''' Save and Cancel always take the opposite state to the other buttons: True gives browse mode
    ''' and False gives edit mode.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub

    Sub ClearText()
        cmbSettingName.Text = ""
        cmbapptype.Text = ""
        cmbsimapp.Text = ""
        txtsmsformat.Clear()
        txtsmsfrom.Clear()
        txtsmsto.Clear()
    End Sub

    Private Sub ShowGrid()
        Try
            Dim dt, dtbind As New DataTable
            If da2 Is Nothing Then
                ' Ordering by smsapplication, then apptype, keeps the rows for one application
                ' together in the grid.
                da2 = New MySqlDataAdapter("select * from Yahoosetting order by smsapplication,apptype", frmcon1)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon1)
            End If
            ' The Service values from GlobalService become the choices offered in cmbsimapp.
            da1.Fill(dtbind)
            da2.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgsms.DataSource = dt
            cmbsimapp.DataSource = dtbind
            cmbsimapp.ValueMember = "Service"
            ' Binding a data source selects its first item, so the selection is cleared here to
            ' leave the combo empty.
            cmbsimapp.SelectedIndex = -1
            cmbapptype.SelectedIndex = -1
            ' Releasing and clearing both adapters makes the Is Nothing checks above create new
            ' ones on the next refresh.
            da2.Dispose()
            da2 = Nothing
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        ' Edit only starts once a row is loaded. The three key combos stay locked so that the
        ' update's WHERE clause still matches the loaded row, and only format, to and from can
        ' change.
        If cmbsimapp.Text <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            cmbSettingName.Enabled = False
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtsmsformat.Focus()
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            ' All three key fields are required; if any is empty, Save returns without a message.
            If cmbsimapp.Text = "" Or cmbapptype.Text = "" Or cmbSettingName.Text = "" Then
                Exit Sub
            End If
            Dim cmd1 As MySqlCommand

            If Me.context = "Add" Then
                flag = False
                Call checkAlready()
                If flag = False Then
                    ' The values have no column list, so they are placed by position in the
                    ' table's column order; dgsms_Click reads the grid back by the same positions
                    ' 0 to 5.
                    cmd1 = New MySqlCommand("insert into Yahoosetting values (@settingname,@smsapplication,@apptype,@smsformat,@smsto,@smsfrom) ", frmcon1)
                    cmd1.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                    cmd1.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
                    cmd1.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    cmd1.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                    cmd1.Parameters.AddWithValue("@smsto", txtsmsto.Text)
                    cmd1.Parameters.AddWithValue("@smsfrom", txtsmsfrom.Text)
                    cmd1.ExecuteNonQuery()
                    MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                Else
                    Exit Sub
                End If
            Else
                ' Matches on the three key fields, which were locked during Edit and still hold
                ' the values of the row being edited.
                cmd1 = New MySqlCommand("update Yahoosetting set smsformat=@smsformat,smsto=@smsto,smsfrom=@smsfrom where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname ", frmcon1)
                cmd1.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                cmd1.Parameters.AddWithValue("@smsto", txtsmsto.Text)
                cmd1.Parameters.AddWithValue("@smsfrom", txtsmsfrom.Text)
                cmd1.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
                cmd1.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                cmd1.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                cmd1.ExecuteNonQuery()
                MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
            End If
            ' Runs after both insert and update; a duplicate that blocked the insert left above.
            ObjFunction.UpdateYahooSettingDict(cmbsimapp.Text, cmbapptype.Text, cmbSettingName.Text)
            ' Returns to browse state and reloads the grid so the saved row appears.
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim cmd As MySqlCommand
        Dim Con As New MySqlConnection
        If Con.State = ConnectionState.Closed Then
            Con.ConnectionString = ConStr
            Con.Open()
        End If
        Try
            cmd = New MySqlCommand("delete from Yahoosetting where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname ", Con)
            cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
            cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
            cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            Dim dr As MySqlDataReader = cmd.ExecuteReader
            MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
            ' The dictionary key is the lower-cased setting name, application and app type joined
            ' with "+". For example, "Daily", "SimA" and "Recharge" give "daily+sima+recharge". It
            ' must be built before ClearText empties the combos.
            YahooSettingDictionary.Remove(LCase(cmbSettingName.Text) & "+" & LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))
            ClearText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        Finally
            Con.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Discards unsaved input and returns to browse state with a fresh grid.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    Sub checkAlready()
        'Change for multi sim 04-04-16
        Dim cmd As MySqlCommand
        ' Looks up the same three-field key that the insert would create.
        cmd = New MySqlCommand("select * from Yahoosetting where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname ", frmcon1)
        cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
        Dim dr As MySqlDataReader = cmd.ExecuteReader
        ' Any matching row blocks the insert. Save sees flag set to True and leaves without
        ' writing.
        If dr.Read Then
            flag = True
            MsgBox("Record Already Exist.", MsgBoxStyle.OkOnly, "Exist")
        End If
        ' The reader is closed because frmcon1 is shared, and a MySQL connection can have only one
        ' open reader at a time.
        dr.Close()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        ' Grid clicks load fields only in browse state, while Save is disabled, so a click cannot
        ' overwrite input during Add or Edit.
        If cmdsave.Enabled = False Then
            pos = dgsms.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Each field is read by column position (row, column), which relies on the select *
            ' column order of Yahoosetting.
            cmbSettingName.Text = CStr(dgsms.Item(pos, 0))
            cmbsimapp.Text = CStr(dgsms.Item(pos, 1))
            cmbapptype.Text = CStr(dgsms.Item(pos, 2))
            txtsmsformat.Text = CStr(dgsms.Item(pos, 3))
            txtsmsto.Text = CStr(dgsms.Item(pos, 4))
            txtsmsfrom.Text = CStr(dgsms.Item(pos, 5))
        End If
    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ' Fields are cleared after being enabled so that Add starts from an empty record.
        ClearText()
        cmbsimapp.Focus()
    End Sub

    Private Sub cmbSettingName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.DropDown
        Try
            Dim settlist As List(Of String) = New List(Of String)
            ' The list is rebuilt each time it opens so that newly saved setting names appear;
            ' DISTINCT keeps each name once.
            cmbSettingName.Items.Clear()
            Dim cmd As MySqlCommand = New MySqlCommand("SELECT distinct(settingname) as sett from Yahoosetting", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader
            While dr.Read
                settlist.Add(dr("sett").ToString())
            End While
            dr.Close()
            cmbSettingName.Items.AddRange(settlist.ToArray())
        Catch ex As Exception
            MsgBox(ex.Message.ToCharArray)
        End Try
    End Sub

    Private Sub cmbSettingName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.SelectedIndexChanged
        Try
            ' Copies the other fields from one row with the chosen name. Several rows can share a
            ' name with different application or app type, and without an ORDER BY the query does
            ' not fix which row is returned.
            Dim cmd As MySqlCommand = New MySqlCommand("SELECT * from YahooSetting where settingname=@settingname limit 1", frmcon1)
            cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            Dim dr As MySqlDataReader = cmd.ExecuteReader
            ' If no row matches, the fields keep their previous values.
            If dr.Read Then
                cmbsimapp.Text = dr("SmsApplication").ToString()
                cmbapptype.Text = dr("AppType").ToString()
                txtsmsformat.Text = dr("SMSFormat").ToString()
                txtsmsto.Text = dr("SMSTo").ToString()
                txtsmsfrom.Text = dr("SMSFrom").ToString()
            End If
            dr.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
