' Maintains rows of the presms table, each keyed by an application and type pair and holding an
' SMS format, a recipient, a recharge amount and an active flag. The grid shows all rows, and the
' application combo lists services from GlobalService. Add or Edit unlocks the inputs and swaps
' the button set, and Save inserts or updates the row, then refreshes that pair's dictionary
' entry. Delete removes the row and its dictionary key. Clicking the grid outside edit mode copies
' the current row into the inputs, and the setting-name combo fills them from the first row with
' that name.
Imports MySql.Data.MySqlClient
Public Class frmPreSms
    ''' <summary>
    ''' Set to True only by checkAlready when the key pair already exists, and cleared by the save
    ''' handler just before that check.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    ''' <summary>
    ''' Holds "Add" or "Edit"; the save handler runs the insert on "Add" and the update otherwise.
    ''' </summary>
    Dim context As String
    Dim s As String
    ''' <summary>
    ''' A String, so the 1 or 0 assigned in the save handler is stored as "1" or "0" and sent to the
    ''' database that way.
    ''' </summary>
    Dim SmsActive As String
    ''' <summary>
    ''' These adapters are disposed and set to Nothing at the end of every ShowGrid call, so each
    ''' call builds new ones.
    ''' </summary>
    Dim da1, da2 As MySqlDataAdapter

    Private Sub frmPreSms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        txtsmsformat.Enabled = enable
        txtAmnt.Enabled = enable
        txtsmsto.Enabled = enable
        chkSmsAct.Enabled = enable
    End Sub

    ''' <summary>
    ''' True gives browse mode, with Add, Edit and Delete on and Save and Cancel off; False gives
    ''' the reverse. The grid click handler relies on Save being disabled to tell that the form is
    ''' in browse mode.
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
        txtAmnt.Clear()
        txtsmsto.Clear()
        chkSmsAct.Checked = False
    End Sub

    Private Sub ShowGrid()
        Try
            ' New tables are filled on each call, so reloading replaces the rows instead of
            ' appending to earlier ones.
            Dim dt As New DataTable
            Dim dt1 As New DataTable

            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("select * from presms order by smsapplication,apptype", frmcon)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon)
            End If

            da2.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgsms.DataSource = dt

            da1.Fill(dt1)
            cmbsimapp.DataSource = dt1
            cmbsimapp.ValueMember = "Service"
            ' Clearing both selections after binding keeps the combos blank instead of showing the
            ' first service.
            cmbsimapp.SelectedIndex = -1
            cmbapptype.SelectedIndex = -1

            da1.Dispose() : da1 = Nothing
            da2.Dispose() : da2 = Nothing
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
    ''' Does nothing unless an application is shown. The two key combos stay locked because the
    ''' update finds its row by exactly these values.
    ''' </summary>
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If cmbsimapp.Text <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            cmbsimapp.Enabled = False
            cmbapptype.Enabled = False
            txtsmsformat.Focus()
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            If chkSmsAct.Checked Then
                SmsActive = 1
            Else
                SmsActive = 0
            End If
            ' Both key fields are required; if either is blank the handler returns and the form
            ' stays in edit mode.
            If cmbsimapp.Text <> "" And cmbapptype.Text <> "" Then
                If context = "Add" Then
                    ' The flag keeps its value between saves, so it is reset before each duplicate
                    ' check.
                    flag = False
                    checkAlready()
                    If Not flag Then
                        ' The insert names its six columns: application, type, format, recipient,
                        ' amount, active.
                        Dim cmd As New MySqlCommand("insert into presms (smsapplication,apptype,smsformat,smsto,RechargeAmt,SmsActive) values (@smsapplication,@apptype,@smsformat,@smsto,@amount,@smsactive) ", frmcon)
                        cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
                        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                        cmd.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                        cmd.Parameters.AddWithValue("@smsto", txtsmsto.Text)
                        cmd.Parameters.AddWithValue("@amount", txtAmnt.Text)
                        cmd.Parameters.AddWithValue("@smsactive", SmsActive)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        ' On a duplicate the form stays in edit mode, with the inputs kept, so the
                        ' user can change the key.
                        Exit Sub
                    End If
                Else
                    Dim cmd As New MySqlCommand("update presms set smsformat=@smsformat,smsto=@smsto,RechargeAmt=@amount,SmsActive=@smsactive where smsapplication=@smsapplication and apptype=@apptype", frmcon)
                    cmd.Parameters.AddWithValue("@smsformat", txtsmsformat.Text)
                    cmd.Parameters.AddWithValue("@smsto", txtsmsto.Text)
                    cmd.Parameters.AddWithValue("@amount", txtAmnt.Text)
                    cmd.Parameters.AddWithValue("@smsactive", SmsActive)
                    cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
                    cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                    cmd.ExecuteNonQuery()

                    MsgBox("Record Updated", , "Update Record")
                End If
            Else
                Exit Sub
            End If

            ' Runs only after a successful insert or update, so the dictionary entry is refreshed
            ' from a row that now exists.
            ObjFunction = New frmFunction
            ObjFunction.UpdatePreSmsSettingDict(cmbsimapp.Text, cmbapptype.Text)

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
    ''' Uses its own connection built from ConStr rather than the form connections, and closes it in
    ''' Finally whether or not the delete succeeds.
    ''' </summary>
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim cn As New MySqlConnection
        Try
            Dim cmd As MySqlCommand
            If cn.State = ConnectionState.Closed Then
                cn.ConnectionString = ConStr
                cn.Open()
            End If
            cmd = New MySqlCommand("delete from presms where smsapplication=@smsapplication and apptype=@apptype", cn)
            cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
            cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
            cmd.ExecuteReader()
            MsgBox("Record Deleted", , "Delete Record")

            ' The key is the lowercased application and type joined by "+". For example, "App" and
            ' "Type" give "app+type", matching however the user typed the case.
            PreSmsSettingDictionary.Remove(LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))

            ClearText()
            ShowGrid()
            cn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Drops any edit, returns to browse mode and reloads the grid from the database.
    ''' </summary>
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

    ''' <summary>
    ''' Runs on frmcon1, not on frmcon used by the insert. Any matching row sets flag and warns the
    ''' user.
    ''' </summary>
    Sub checkAlready()
        Dim cmd As New MySqlCommand("select * from presms where smsapplication=@smsapplication and apptype=@apptype", frmcon1)
        cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
        Dim dr As MySqlDataReader
        dr = cmd.ExecuteReader
        If dr.Read = True Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If
        ' The reader must be closed before frmcon1 can run another command.
        dr.Close()
    End Sub

    ''' <summary>
    ''' Only the first matching row is read, because of the limit. CBool turns the stored "1" or "0"
    ''' into True or False.
    ''' </summary>
    Private Sub cmbSettingName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSettingName.SelectedIndexChanged
        Try
            Dim cmd = New MySqlCommand("SELECT * from presms where settingname=@settingname limit 1", frmcon1)
            cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
            Using dr As MySqlDataReader = cmd.ExecuteReader()

            If dr.Read Then
                cmbsimapp.Text = dr("SmsApplication").ToString
                cmbapptype.Text = dr("AppType").ToString
                txtsmsformat.Text = dr("SMSFormat").ToString
                txtsmsto.Text = dr("SMSTo").ToString
                txtAmnt.Text = dr("RechargeAmt").ToString
                chkSmsAct.Checked = CBool(dr("SmsActive").ToString)
            End If
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The list is rebuilt each time the dropdown opens, so names saved since the last opening
    ''' appear. Distinct keeps each name once.
    ''' </summary>
    Private Sub cmbSettingName_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSettingName.DropDown
        Try
            Dim ListSettingName As New List(Of String)()
            cmbSettingName.Items.Clear()
            Dim cmd = New MySqlCommand("SELECT distinct(settingname) as sett from presms", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            While (dr.Read())
                ListSettingName.Add(dr("sett").ToString())
            End While
            dr.Close()

            cmbSettingName.Items.AddRange(ListSettingName.ToArray)
        Catch ex As Exception
            MsgBox(ex.Message.ToCharArray)
        End Try
    End Sub

    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        ' Acts only in browse mode, so a click during Add or Edit never overwrites what the user
        ' is typing.
        If cmdsave.Enabled = False Then
            pos = dgsms.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Values are read by column position 0 to 5, so this depends on the grid showing the
            ' presms columns in this order: application, type, format, recipient, amount, active.
            cmbsimapp.Text = dgsms.Item(pos, 0)
            cmbapptype.Text = dgsms.Item(pos, 1)
            txtsmsformat.Text = dgsms.Item(pos, 2)
            txtsmsto.Text = dgsms.Item(pos, 3)
            txtAmnt.Text = dgsms.Item(pos, 4)
            chkSmsAct.Checked = CBool(dgsms.Item(pos, 5))
        End If
    End Sub
End Class
