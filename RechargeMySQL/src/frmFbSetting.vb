' Maintains the Fbsetting table through a form: a grid lists every row, and the buttons switch the
' form between a browsing mode and an input mode. In browsing mode add, edit and delete are
' enabled, and a grid click copies a row into the inputs. In input mode save, cancel and the input
' controls are enabled. The context field tells save whether to insert or update, and checkAlready
' reports duplicates through the flag field. After a write, ShowGrid reloads the grid; save passes
' the row's key to ObjFunction.UpdateFbSettingDict, and delete removes that key from
' FbSettingDictionary.
Imports MySql.Data.MySqlClient.MySqlConnection
Imports MySql.Data.MySqlClient

Public Class frmFbSetting
#Region "Variable Declaration"
    ''' <summary>
    ''' Set to True by checkAlready when the row to be added already exists; cmdsave_Click resets it
    ''' to False before each check.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    ''' <summary>
    ''' Holds "Add" or "Edit" from the button that opened input mode; save inserts only for "Add"
    ''' and updates for any other value.
    ''' </summary>
    Dim context As String
    Dim s As String
    ''' <summary>
    ''' Adapters for GlobalService (da1) and Fbsetting (da2); ShowGrid disposes them and sets them
    ''' to Nothing after each fill, so every call builds new ones.
    ''' </summary>
    Dim da1, da2 As MySqlDataAdapter
#End Region

#Region "Form Event"

    Private Sub frmFbSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ShowGrid()
            EnableText(False)
            EnableButton(True)

        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, "Error")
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
    ''' Save and cancel are always the opposite of add, edit and delete, so EnableButton(False)
    ''' means input mode and EnableButton(True) means browsing.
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

    ''' <summary>
    ''' Reloads the grid and the application list from the database on each call, so changes made by
    ''' save, delete or other users show up.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim ds, ds1 As DataTable
            ds = New DataTable
            ds1 = New DataTable
            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from Fbsetting order by smsapplication,apptype", frmcon1)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon1)
            End If
            da1.Fill(ds1)
            da2.Fill(ds)
            ' A table of 12 rows shows "12 Records".
            lblcount.Text = ds.Rows.Count & " Records"
            dgsms.DataSource = ds
            cmbsimapp.DataSource = ds1
            cmbsimapp.ValueMember = "Service"
            ' Index -1 leaves both combos with no selection after binding, so a fresh add starts
            ' with blank values.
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

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        ' Edit needs a row loaded from the grid first; with no application filled in the button
        ' does nothing.
        If cmbsimapp.Text = "" Then
            Exit Sub
        Else
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            ' The three key fields are locked because the update finds its row by them; only
            ' format, to and from can change.
            cmbSettingName.Enabled = False
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtsmsformat.Focus()
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Dim cmd As MySqlCommand
        Try

            ' All three key fields must be filled; otherwise save silently does nothing and the
            ' form stays in input mode.
            If cmbsimapp.Text = "" Or cmbapptype.Text = "" Or cmbSettingName.Text = "" Then
                Exit Sub
            Else
                If context = "Add" Then
                    flag = False
                    ' checkAlready must run before the insert because it is the only thing that
                    ' sets flag to True for an existing key.
                    checkAlready()
                    If flag = False Then
                        ' The values list has no column names, so its order must match the table's
                        ' column order: setting name, application, type, format, to, from.
                        cmd = New MySqlCommand("insert into Fbsetting values (@settingname,@smsapplication,@apptype,@smsformat,@smsto,@smsfrom) ", frmcon1)
                        cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                        cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
                        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        cmd.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                        cmd.Parameters.AddWithValue("@smsto", txtsmsto.Text)
                        cmd.Parameters.AddWithValue("@smsfrom", txtsmsfrom.Text)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                    Else
                        ' On a duplicate the form stays in input mode so the user can change the
                        ' key and save again.
                        Exit Sub
                    End If
                Else
                    cmd = New MySqlCommand("update Fbsetting set smsformat=@smsformat,smsto=@smsto,smsfrom=@smsfrom where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname ", frmcon1)
                    cmd.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                    cmd.Parameters.AddWithValue("@smsto", txtsmsto.Text)
                    cmd.Parameters.AddWithValue("@smsfrom", txtsmsfrom.Text)
                    cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
                    cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
                End If
            End If

            ' Runs for both insert and update, with the same three key values that identify the
            ' row.
            ObjFunction.UpdateFbSettingDict(cmbsimapp.Text, cmbapptype.Text, cmbSettingName.Text)

            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()

        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, "Error")
        End Try
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim cmd As MySqlCommand
        ' Delete opens its own connection from ConStr rather than using frmcon1, and the Finally
        ' block disposes it whether or not the delete succeeds.
        Dim frmcon2 As New MySqlConnection
        Try
            If frmcon2.State = ConnectionState.Closed Then
                frmcon2.ConnectionString = ConStr
                frmcon2.Open()
            End If
            cmd = New MySqlCommand("delete from Fbsetting where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname ", frmcon2)
            cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
            cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
            cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            cmd.ExecuteNonQuery()
            MsgBox("Record Deleted", , "Delete Record")
            ' The key is the three values lowercased and joined with "+": setting "Daily",
            ' application "Sim1" and type "Prepaid" give "daily+sim1+prepaid".
            FbSettingDictionary.Remove(LCase(cmbSettingName.Text) & "+" & LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))
            ClearText()
            ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        Finally
            frmcon2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns to browsing mode without saving and reloads the grid, discarding anything typed.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    ''' <summary>
    ''' Looks for a row with the same setting name, application and type; reading one row is enough
    ''' to set flag and warn the user. The reader is closed so the connection can run the insert
    ''' that follows.
    ''' </summary>
    Sub checkAlready()
        Dim cmd As MySqlCommand
        cmd = New MySqlCommand("select * from Fbsetting where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname ", frmcon1)
        cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
        Dim dr As MySqlDataReader = cmd.ExecuteReader
        If dr.Read Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If
        dr.Close()
    End Sub


    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        ' Save being enabled means input mode; grid clicks are ignored then so they cannot
        ' overwrite what the user is typing.
        If cmdsave.Enabled = True Then
            Exit Sub
        End If
        pos = dgsms.CurrentRowIndex()
        If pos < 0 Then Exit Sub
        ' Columns are read by position, which follows the select * column order shown in the grid:
        ' 0 setting name, 1 application, 2 type, 3 format, 4 to, 5 from.
        cmbSettingName.Text = dgsms.Item(pos, 0)
        cmbsimapp.Text = dgsms.Item(pos, 1)
        cmbapptype.Text = dgsms.Item(pos, 2)
        txtsmsformat.Text = dgsms.Item(pos, 3)
        txtsmsto.Text = dgsms.Item(pos, 4)
        txtsmsfrom.Text = dgsms.Item(pos, 5)
    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        ' Add leaves every field editable, including the key fields that edit locks.
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
    End Sub

    Private Sub cmbSettingName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.DropDown
        Try

            Dim lstDict As New List(Of String)

            ' Always memory clear bfor add anything in Combobox/Collections 
            cmbSettingName.Items.Clear()
            Dim cmd As New MySqlCommand("SELECT distinct(settingname) as sett from Fbsetting", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            While dr.Read
                lstDict.Add(dr("sett").ToString())
            End While
            dr.Close()

            ' The names are collected before being added, so the list is rebuilt fresh each time
            ' the drop-down opens.
            cmbSettingName.Items.AddRange(lstDict.ToArray())
        Catch ex As Exception
            MsgBox(ex.Message.ToCharArray())
        End Try
    End Sub

    Private Sub cmbSettingName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSettingName.SelectedIndexChanged
        Try
            ' limit 1 fills the form from only the first row with the chosen name, even when that
            ' name exists under several applications or types.
            Dim cmd As New MySqlCommand("SELECT * from FbSetting where settingname=@settingname limit 1", frmcon1)
            cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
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
#End Region
End Class
