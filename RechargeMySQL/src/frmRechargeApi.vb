' Maintains the rows of the RechargeApiSetting table: a grid lists them, and input fields let the
' user add, edit or delete one. Load fills the grid and locks the inputs. Add or Edit unlocks them
' and records the mode in context, which Save uses to choose between INSERT and UPDATE. After a
' save or delete the form refreshes the shared ApiSettingDictionary and reloads the grid. Edit
' needs a row already loaded into the fields, normally by clicking the grid, because it tests
' cmbsimapp.Text.
Imports MySql.Data.MySqlClient
Public Class frmRechargeApi
   ''' <summary>
   ''' Set to True by checkAlready when a matching row exists; cmdsave_Click resets it to False
   ''' before each check, since checkAlready never clears it.
   ''' </summary>
   Dim flag As Boolean
   ''' <summary>
   ''' Grid row index taken on the last grid click while the form was browsing.
   ''' </summary>
   Dim pos As Integer
   ''' <summary>
   ''' Holds "Add" or "Edit". cmdsave_Click treats any value other than "Add" as an update.
   ''' </summary>
   Dim context As String
   Dim s As String
   Public com As MySqlCommand
   Dim da1, da2 As MySqlDataAdapter
   ''' <summary>
   ''' Switches all eight input fields together; cmdedit_Click then disables the three key fields
   ''' again.
   ''' </summary>
   Public Sub EnableText(ByVal enable As Boolean)
      cmbSettingName.Enabled = enable
      cmbapptype.Enabled = enable
      cmbsimapp.Enabled = enable
      cmbRechLogic.Enabled = enable
      txtUrl.Enabled = enable
      txtUName.Enabled = enable
      txtPassword.Enabled = enable
      txtfrom.Enabled = enable
   End Sub
   ''' <summary>
   ''' Save and Cancel always take the opposite state to Add, Edit and Delete. True means browsing
   ''' and False means editing.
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
      cmbRechLogic.Text = ""
      txtUrl.Clear()
      txtUName.Clear()
      txtPassword.Clear()
      txtfrom.Clear()
   End Sub
   Private Sub frmRechargeApi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Try
         ShowGrid()
         EnableText(False)
         EnableButton(True)
      Catch ex As Exception
         MsgBox(ex.Message & ex.StackTrace, , "Error")
      End Try
   End Sub
   ''' <summary>
   ''' Both adapters are created when Nothing and are disposed and set to Nothing at the end, so
   ''' every call builds new ones and reruns both queries. The grid is ordered by smsapplication,
   ''' then apptype.
   ''' </summary>
   Private Sub ShowGrid()
      Try
         Dim dt1, dt2 As New DataTable
         If da2 Is Nothing Then
            da2 = New MySqlDataAdapter("select * from RechargeApiSetting order by smsapplication,apptype", frmcon1)
         End If
         If da1 Is Nothing Then
            da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon1)
         End If
         da2.Fill(dt1)
         ' For example, a table with 12 rows shows "12 Records".
         lblcount.Text = dt1.Rows.Count & " Records"
         dgsms.DataSource = dt1
         da1.Fill(dt2)
         ' The service list is bound to the Service column of GlobalService; SelectedIndex -1
         ' leaves nothing chosen until a row or the user fills it.
         cmbsimapp.DataSource = dt2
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
      ' The three key fields are locked because they form the WHERE clause of the update, so
      ' changing them would target a different row.
      If cmbsimapp.Text <> "" Then
         context = "Edit"
         EnableText(True)
         EnableButton(False)
         cmbSettingName.Enabled = False
         cmbsimapp.Enabled = False
         cmbapptype.Enabled = False
         txtUrl.Focus()
      End If
   End Sub
   Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
      ' Fields load only while Save is disabled, so clicking the grid mid-edit does not overwrite
      ' typed values.
      If cmdsave.Enabled = False Then
         pos = dgsms.CurrentRowIndex
         If pos < 0 Then Exit Sub
         ' Columns 0 to 7 are read as settingname, smsapplication, apptype, logic, url, uname,
         ' pword and apifrom, the same order the INSERT supplies its values.
         cmbSettingName.Text = dgsms.Item(pos, 0).ToString()
         cmbsimapp.Text = dgsms.Item(pos, 1).ToString()
         cmbapptype.Text = dgsms.Item(pos, 2).ToString()
         cmbRechLogic.Text = dgsms.Item(pos, 3).ToString()
         txtUrl.Text = dgsms.Item(pos, 4).ToString()
         txtUName.Text = dgsms.Item(pos, 5).ToString()
         txtPassword.Text = dgsms.Item(pos, 6).ToString()
         txtfrom.Text = dgsms.Item(pos, 7).ToString()
      End If
   End Sub
   Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
      ' Delete opens its own connection from ConStr rather than using frmcon1, and the Finally
      ' block closes it on success or failure.
      Dim con As New MySqlConnection
      Try
         If con.State = ConnectionState.Closed Then
            con.ConnectionString = ConStr
            con.Open()
         End If
         ' A row is identified by all three columns together; the same three values key the
         ' dictionary entry removed below.
         com = New MySqlCommand("delete from RechargeApiSetting where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname ", con)
         com.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
         com.Parameters.AddWithValue("@apptype", cmbapptype.Text)
         com.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
         com.ExecuteNonQuery()
         MsgBox("Record Deleted", , "Delete Record")
         ' The dictionary key is the three values lower-cased and joined with "+". For example,
         ' setting "Main", service "SMS" and type "Prepaid" give "main+sms+prepaid".
         ApiSettingDictionary.Remove(LCase(cmbSettingName.Text) & "+" & LCase(cmbsimapp.Text) & "+" & LCase(cmbapptype.Text))
         ClearText()
         ShowGrid()
         con.Close()

      Catch ex As Exception
         MsgBox(ex.Message, , "Error in Delete")
      Finally
         con.Close()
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
   ''' <summary>
   ''' Reports a duplicate by setting flag only. The reader is closed before returning, so the
   ''' caller can run its insert on the same frmcon1 connection.
   ''' </summary>
   Sub checkAlready()
      Dim cmd As New MySqlCommand("select * from RechargeApiSetting where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname", frmcon1)
      cmd.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
      cmd.Parameters.AddWithValue("@apptype", cmbapptype.Text)
      cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
      Dim dr As MySqlDataReader
      dr = cmd.ExecuteReader
      If dr.Read Then
         flag = True
         MsgBox("Record Already Exist.", , "Exist")
      End If
      dr.Close()
   End Sub
   Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
      Try
         ' Service and app type must both be non-empty; the setting name is not checked here.
         If (cmbsimapp.Text <> "" And cmbapptype.Text <> "") = True Then
            If context = "Add" Then
               flag = False
               checkAlready()
               If flag = False Then
                  ' The INSERT has no column list, so the eight values must match the table's
                  ' column order.
                  Dim cmd1 As New MySqlCommand("insert into RechargeApiSetting values (@settingname,@smsapplication,@apptype,@logic,@url,@uname,@pword,@apifrom) ", frmcon1)
                  cmd1.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
                  cmd1.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
                  cmd1.Parameters.AddWithValue("@apptype", cmbapptype.Text)
                  cmd1.Parameters.AddWithValue("@logic", cmbRechLogic.Text)
                  cmd1.Parameters.AddWithValue("@url", txtUrl.Text)
                  cmd1.Parameters.AddWithValue("@uname", txtUName.Text)
                  cmd1.Parameters.AddWithValue("@pword", txtPassword.Text)
                  cmd1.Parameters.AddWithValue("@apifrom", txtfrom.Text)
                  cmd1.ExecuteNonQuery()
                  MsgBox("Record Saved", , "Insert Record")
               Else
                  Exit Sub
               End If
            Else
               ' Only the five non-key columns change; the three key values select the row.
               Dim update As New MySqlCommand("update RechargeApiSetting set logic=@logic,url=@url,Uname=@uname,Pword=@pword,ApiFrom=@apifrom where smsapplication=@smsapplication and apptype=@apptype and settingname=@settingname ", frmcon1)
               update.Parameters.AddWithValue("@logic", cmbRechLogic.Text)
               update.Parameters.AddWithValue("@url", txtUrl.Text)
               update.Parameters.AddWithValue("@uname", txtUName.Text)
               update.Parameters.AddWithValue("@pword", txtPassword.Text)
               update.Parameters.AddWithValue("@apifrom", txtfrom.Text)
               update.Parameters.AddWithValue("@smsapplication", cmbsimapp.Text)
               update.Parameters.AddWithValue("@apptype", cmbapptype.Text)
               update.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
               update.ExecuteNonQuery()
               MsgBox("Record Updated", , "Update Record")
            End If
         Else
            MsgBox("Select service and app type.", , "Save")
            Exit Sub
         End If
         ' This runs after a successful insert or update only. A duplicate or an empty key returns
         ' earlier, and an exception jumps to the Catch.
         ObjFunction.UpdateApiSettingDict(cmbsimapp.Text, cmbapptype.Text, cmbSettingName.Text)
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
   ''' The list is rebuilt each time it opens, so names added by other saves appear without
   ''' reloading the form.
   ''' </summary>
   Private Sub cmbSettingName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSettingName.DropDown
      Try
         Dim settingcollection As New List(Of String)
         cmbSettingName.Items.Clear()
         Dim cmd As New MySqlCommand("SELECT distinct(settingname) as sett from RechargeApisetting", frmcon1)
         Dim dr As MySqlDataReader = cmd.ExecuteReader
         While dr.Read
            settingcollection.Add(dr!sett.ToString)
         End While
         dr.Close()
         cmbSettingName.Items.AddRange(settingcollection.ToArray)
      Catch ex As Exception
         MsgBox(ex.Message.ToCharArray)
      End Try
   End Sub

   ''' <summary>
   ''' Picking a name fills the other fields from one row with that setting name. With several rows
   ''' under the same name, the query takes whichever row the server returns first.
   ''' </summary>
   Private Sub cmbSettingName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSettingName.SelectedIndexChanged
      Try
         Dim cmd As New MySqlCommand("SELECT * from RechargeApiSetting where settingname=@settingname limit 1", frmcon1)
         cmd.Parameters.AddWithValue("@settingname", cmbSettingName.Text)
         Dim dr As MySqlDataReader = cmd.ExecuteReader
         ' When no row matches, the fields keep their current values.
         If dr.Read = True Then
            cmbsimapp.Text = dr!SmsApplication.ToString
            cmbapptype.Text = dr!AppType.ToString
            cmbRechLogic.Text = dr!Logic.ToString
            txtUrl.Text = dr!Url.ToString
            txtUName.Text = dr!Uname.ToString
            txtPassword.Text = dr!Pword.ToString
            txtfrom.Text = dr!ApiFrom.ToString
         End If
         dr.Close()
      Catch ex As Exception
         MsgBox(ex.Message)
      End Try
   End Sub


End Class
