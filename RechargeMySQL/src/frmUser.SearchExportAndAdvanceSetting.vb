' Lets an operator search, export and bulk-edit user account rows in the MySQL userinfo table from
' this user-management form. A search builds a SELECT into the form-level query string and gives
' it to da1 for ShowGrid. The export writers later re-run that same string, so an export holds
' whatever the grid was last filtered to. Delete and edit wait behind a password check, with the
' pending action carried in context. The advanced-settings panel chains four lists (admin,
' distributor, dealer, user), each filled from the Parent column of the one above, and its update
' button passes the deepest chosen level to AdvanceUpdate.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Partial Public Class frmUser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each filled criterion appends one condition, and flag records whether one is already in
    ''' place so " and " goes only between conditions. With mobile 98765 and name "Ram" the tail
    ''' reads MobileNo ='98765' and  lcase(UName) like '%ram%'.
    ''' </summary>
    Private Sub cmdsearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        flag = False
        query = "select UName,Uid,MobileNo,AlternateMob,City,Email,Limits,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk,NotAllowedService,DMT_Active,Address,Company,Aadhaar,Panno,GstNo from UserInfo where "

        If txtsrchmob.Text <> "" Then
            If flag Then query = query & " and "
            ' The mobile number must match exactly. The three text filters below lower-case both
            ' the column and the escaped input and wrap it in %, so any part of the value matches
            ' regardless of case.
            query = query + "MobileNo ='" & MySqlHelper.EscapeString(txtsrchmob.Text) & "'"
            flag = True
        End If
        If txtsrchuser.Text <> "" Then
            If flag Then query = query & " and "
            query = query + " lcase(UName) like '%" & LCase(MySqlHelper.EscapeString(txtsrchuser.Text)) & "%' "
            flag = True
        End If
        If cmbsrchtype.Text <> "" Then
            If flag Then query = query & " and "
            query = query + " lcase(TypeName) like '%" & LCase(MySqlHelper.EscapeString(cmbsrchtype.Text)) & "%' "
            flag = True
        End If
        If txtsrchParent.Text <> "" Then
            If flag Then query = query & " and "
            query = query + " lcase(Parent) like '%" & LCase(MySqlHelper.EscapeString(txtsrchParent.Text)) & "%' "
            flag = True
        End If
        If chksrchActive.Checked = True Then
            If flag Then query = query & " and "
            query = query + "IsActive=True"
            flag = True
        End If
        If chksrchAccnt.Checked = True Then
            If flag Then query = query & " and "
            ' Being the last condition, this one has no need to set flag.
            query = query + "DoAccounting=True"
        End If

        Panel1.Hide()
        Panel2.Show()
        ' The boxes are cleared only after their values are in query, which keeps the filter for
        ' ShowGrid and for a later export.
        srchClearText()
        da1 = New MySqlDataAdapter(query, frmcon1)
        ShowGrid()
    End Sub
    ''' <summary>
    ''' Empties every search input and unticks both checkboxes so the next search starts with no
    ''' criteria; also enables cmdcancel.
    ''' </summary>
    Sub srchClearText()
        txtsrchmob.Clear()
        txtsrchParent.Clear()
        txtsrchuser.Clear()
        cmbsrchtype.Text = ""
        chksrchAccnt.Checked = False
        chksrchActive.Checked = False
        cmdcancel.Enabled = True
    End Sub
    ''' <summary>
    ''' Asks for a target file and routes by extension: xls and xlsx go to WriteExcel, txt and csv
    ''' to WriteText, and both read the path from the filename field. Cancelling leaves FileName
    ''' empty, so nothing runs.
    ''' </summary>
    Private Sub btnexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnexport.Click
        Try
            SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""  'so that old name does'nt appear in File name every time
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str
            If str <> "" Then     'Cancel is Not Clicked Then
                Try
                    ' The extension is the text after the last dot, compared in lower case, so
                    ' "Users.XLSX" gives "xlsx". A name with no dot has LastIndexOf of -1, so the
                    ' whole name is compared and it falls through to the invalid-type message.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                        ' ext is stored only for Excel output, where WriteExcel uses it to pick
                        ' the matching template.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        WriteExcel()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        WriteText()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        ' CSV and text files share one writer and get the same comma-separated
                        ' content.
                        WriteText()
                    Else
                        MsgBox("Invalid File Type", , "Invalid Type")
                    End If
                Catch exc As Exception
                    MsgBox(exc.ToString & vbNewLine & exc.Message)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Re-runs the current query on frmcon1 and writes a header plus one comma-joined line per row;
    ''' the StreamWriter replaces any existing file at that path. The header names the 29 selected
    ''' columns in select order, so a change to the query's column list needs the same change here.
    ''' </summary>
    Private Sub WriteText()
        Dim s As New StreamWriter(filename)
        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader

        s.WriteLine("UserName,UserId,MobileNo,AlternateMobileNo,City,Email,Limits,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk,NotAllowedService,DMT_Active,Address,Company,Aadhaar,Panno,GstNo")
        cmd = New MySqlCommand(query, frmcon1)
        dr = cmd.ExecuteReader
        ' a only grows: it is resized when a row has more fields than it holds and is otherwise
        ' reused, so slots past FieldCount are simply not read.
        If dr.FieldCount > a.Length Then ReDim a(dr.FieldCount - 1)
        While dr.Read
            ' Each field goes to the slot with the same index.
            For i = 0 To dr.FieldCount - 1
                ' A database NULL converts to an empty string, so null and empty values both end
                ' up as "".
                If Not dr.Item(i).ToString = vbNullString Then
                    a(i) = dr(i)
                Else
                    a(i) = ""
                End If
            Next
            ' Every value, the first included, passes through CsvField; values are joined by
            ' commas with no trailing comma.
            str = CsvField(a(0))
            For i = 1 To dr.FieldCount - 1
                str = str & "," & CsvField(a(i))
            Next
            s.WriteLine(str)
        End While
        dr.Close()
        s.Close()
        MsgBox("Export Completed")
    End Sub
    ''' <summary>
    ''' Copies an Excel template over the chosen file, opens the copy through Excel automation and
    ''' writes the current query's rows into its active sheet.
    ''' </summary>
    Private Sub WriteExcel()
        Dim app As New Excel.Application()
        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader
        Try
            Dim path As String = Replace(Application.StartupPath, "\bin\debug", "", , , CompareMethod.Text)

            If ext = "xlsx" Then
                ' The template matches the chosen extension so the copy is in the format the file
                ' name states; CopyTo with True overwrites an existing file.
                path = AppPath & "\Excel\DummyUserDetail.xlsx"
            Else
                path = AppPath & "\Excel\DummyUserDetail.xls"
            End If

            Dim f As New FileInfo(path)
            f.CopyTo(filename, True)
            Dim wb As Excel.Workbook = app.Workbooks.Open(filename)
            Dim ws As Excel.Worksheet = TryCast(wb.ActiveSheet, Excel.Worksheet)
            If query <> "" Then
                cmd = New MySqlCommand(query, frmcon1)
                dr = cmd.ExecuteReader
                ' Data starts at row 2, so row 1 of the template is left as it is.
                k = 2
                While dr.Read
                    j = 65  'First Character "A"
                    ' Only the first 14 fields are written, into columns A to N, with Chr(j)
                    ' giving one letter per column. The third record lands in row 4, its field 0
                    ' in A4 and field 13 in N4.
                    For i = 0 To 13  'Reads All Columns
                        ws.Range(Chr(j) & k).Value = dr.Item(i)  'Perticular Cell in A column according to element j
                        j = j + 1  'for cell B,C,D..
                    Next
                    k = k + 1  'for second, third Row
                End While
                dr.Close()
                wb.Save()
                wb.Close()
                app.Quit()
                ' Dropping the references and forcing a collection and finalizer run lets the
                ' runtime release its COM wrappers; without this the Excel process can stay alive
                ' after Quit.
                ws = Nothing
                wb = Nothing
                app = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
                MsgBox("Export Completed")
            Else
                ' With no query, the template copy is closed unsaved and Excel is shut down.
                wb.Close(False)
                app.Quit()
                MsgBox("No Data To Export")
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every key release and wipes any text that is not numeric, so "98a" is cleared. Enter
    ''' (13) and Tab (9) skip the warning but still clear. An empty box also counts as non-numeric,
    ''' so the warning appears there too.
    ''' </summary>
    Private Sub txtmobile_KeyUp_1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtmobile.KeyUp
        If Not IsNumeric(txtmobile.Text) Then
            If e.KeyValue = "13" Or e.KeyValue = "9" Then
            Else
                MsgBox("Please Enter Only Numeric Value")
            End If
            txtmobile.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Same check as the mobile box, applied to the balance box; IsNumeric accepts decimals such as
    ''' "12.5".
    ''' </summary>
    Private Sub txtbalance_KeyUp_1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtbalance.KeyUp
        If Not IsNumeric(txtbalance.Text) Then
            If e.KeyValue = "13" Or e.KeyValue = "9" Then
            Else
                MsgBox("Please Enter Only Numeric Value")
            End If
            txtbalance.Clear()
        End If
    End Sub
    ''' <summary>
    ''' When focus leaves the search mobile box, the first account with that exact number fills the
    ''' user-name and user-id boxes; with no match both are left unchanged.
    ''' </summary>
    Private Sub txtsrchmob_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsrchmob.Leave
        Dim SearchCMD As New MySqlCommand("select UName,Uid from Userinfo where MobileNo=@mobile", frmcon1)
        SearchCMD.Parameters.AddWithValue("@mobile", txtsrchmob.Text)
        Dim reader As MySqlDataReader
        reader = SearchCMD.ExecuteReader
        If reader.Read Then
            txtsrchuser.Text = reader.GetString(0).ToString
            txtUserID.Text = reader.GetString(1).ToString
        End If
        reader.Close()
    End Sub
    ''' <summary>
    ''' Clears the search inputs without reloading the grid.
    ''' </summary>
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        srchClearText()
    End Sub
    ''' <summary>
    ''' Reloads every user ordered by name on a separate connection built from ConStr, returns the
    ''' form to view mode and resets flag. The connection is closed on both the success path and the
    ''' error path.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Dim frmcon12 As New MySqlConnection
        Try
            frmcon12.ConnectionString = ConStr
            If frmcon12.State = ConnectionState.Closed Then frmcon12.Open()

            query = "select UName,Uid,MobileNo,AlternateMob,City,Email,Limits,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk,NotAllowedService,DMT_Active,Address,Company,Aadhaar,Panno,GstNo from userinfo order by uname"
            da1 = New MySqlDataAdapter(query, frmcon12)
            ShowGrid()
            EnableText(False)
            EnableButton(True)
            flag = False
            frmcon12.Close()
        Catch exc As Exception
            frmcon12.Close()
            MsgBox(exc.Message & exc.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the parent list according to the chosen type: a Distributor's parents are Admins, a
    ''' Dealer's are Distributors and a User's are Dealers. An Admin takes the name in txtuser as
    ''' its parent, and any other type leaves the list empty.
    ''' </summary>
    Private Sub cmbTypeName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTypeName.SelectedIndexChanged
        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader
        Dim list As New List(Of String)
        cmbParent.Items.Clear()
        If cmbTypeName.Text = "Admin" Then
            cmbParent.Text = txtuser.Text
        ElseIf cmbTypeName.Text = "Distributor" Then
            cmd = New MySqlCommand("Select UName from userinfo where TypeName='Admin'", frmcon1)
            dr = cmd.ExecuteReader
            While dr.Read
                list.Add(dr.Item("UName").ToString)
            End While
            dr.Close()
            cmbParent.Items.AddRange(list.ToArray)
        ElseIf cmbTypeName.Text = "Dealer" Then
            cmd = New MySqlCommand("Select UName from userinfo where TypeName='Distributor'", frmcon1)
            dr = cmd.ExecuteReader
            While dr.Read
                list.Add(dr.Item("UName").ToString)
            End While
            dr.Close()
            cmbParent.Items.AddRange(list.ToArray)
        ElseIf cmbTypeName.Text = "User" Then
            cmd = New MySqlCommand("Select UName from userinfo where TypeName='Dealer'", frmcon1)
            dr = cmd.ExecuteReader
            While dr.Read
                list.Add(dr.Item("UName").ToString)
            End While
            dr.Close()
            cmbParent.Items.AddRange(list.ToArray)
        End If
    End Sub
    ''' <summary>
    ''' Leaving the user-id box fills the search user name with the exact match for that Uid.
    ''' txtsrchuser_Leave does the reverse, so each box can fill the other.
    ''' </summary>
    Private Sub txtUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.Leave
        Dim SearchCMD As New MySqlCommand("select UName from Userinfo where Uid=@uid", frmcon1)
        SearchCMD.Parameters.AddWithValue("@uid", txtUserID.Text)
        Dim reader As MySqlDataReader
        reader = SearchCMD.ExecuteReader
        If reader.Read Then
            txtsrchuser.Text = reader.GetString(0).ToString
        End If
        reader.Close()
    End Sub
    Private Sub txtsrchuser_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsrchuser.Leave
        ' Exact name match here, unlike the partial match the search button uses.
        Dim SearchCMD As New MySqlCommand("select Uid from Userinfo where Uname=@uname", frmcon1)
        SearchCMD.Parameters.AddWithValue("@uname", txtsrchuser.Text)
        Dim reader As MySqlDataReader
        reader = SearchCMD.ExecuteReader
        If reader.Read Then
            txtUserID.Text = reader.GetString(0).ToString
        End If
        reader.Close()
    End Sub

    ''' <summary>
    ''' Guards delete and edit: the typed password must equal the MasterPword value under the common
    ''' application-data registry key, or only the warning label changes. The action comes from
    ''' context, and nothing more happens when txtuser is empty.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Dim cmd As MySqlCommand
        Dim masterpass As String
        masterpass = Application.CommonAppDataRegistry.GetValue("MasterPword")
        If masterpass = txtPword.Text Then
            Panellbl.Visible = False
            Panel3.Visible = False
            If txtuser.Text <> "" Then
                If context = "delete" Then
                    Dim AdvcieFrm As New MySqlConnection
                    If AdvcieFrm.State = ConnectionState.Closed Then
                        AdvcieFrm.ConnectionString = ConStr
                        AdvcieFrm.Open()
                    End If

                    ' The row is found by user name. ExecuteReader serves only to run the delete.
                    cmd = New MySqlCommand("delete from userinfo where uname=@uname ", AdvcieFrm)
                    cmd.Parameters.AddWithValue("@uname", txtuser.Text)
                    cmd.ExecuteReader()
                    MsgBox("Record Deleted", , "Delete Record")
                    ' Cached entries are dropped to match. Two dictionaries are keyed by user name
                    ' and UserDetailDictionary by mobile number, so txtmobile must still hold the
                    ' deleted user's number here.
                    ModifyUserDictionary.Remove(txtuser.Text)
                    UserDetailDictionary.Remove(txtmobile.Text)
                    NotifyUserDetailDictionary.Remove(txtuser.Text)

                    AdvcieFrm.Close()

                    context = ""
                    ClearText()
                    ShowGrid()
                Else
                    Dim pin As String
                    ' pinn is reached by late binding on an Object; a mobile number with no cached
                    ' entry leaves txtpin as it was.
                    If UserDetailDictionary.ContainsKey(txtmobile.Text) Then
                        Dim detail As Object = UserDetailDictionary(txtmobile.Text)
                        pin = detail.pinn.ToString
                        txtpin.Text = pin
                    End If
                    ' The grid has no DMT columns: the save writes these boxes back, so they start from the stored values.
                    Using cn As New MySqlConnection(ConStr)
                        Using dmt As New MySqlCommand("select DMT_Balance, DMT_BalanceCap from userinfo where uname=@uname", cn)
                            dmt.Parameters.AddWithValue("@uname", txtuser.Text)
                            cn.Open()
                            Using dr As MySqlDataReader = dmt.ExecuteReader
                                ' In a single-line If, both colon-separated assignments run only
                                ' when a row was read.
                                If dr.Read Then txtDmtBalance.Text = dr(0).ToString : txtDmt_Bal_Cap.Text = dr(1).ToString
                            End Using
                        End Using
                    End Using
                    ' context switches from the pending action to Edit. The name box is locked
                    ' because rows in this file are looked up by user name.
                    context = "Edit"
                    EnableText(True)
                    EnableButton(False)
                    txtuser.Enabled = False
                    txtmobile.Focus()
                End If
            End If
        Else
            lblWrong.Text = "Wrong Password"
        End If
    End Sub

    ''' <summary>
    ''' Cancels the password step and returns to the full user list in view mode, with query reset
    ''' to all users so a later export covers every row.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Panel3.Visible = False
        Panellbl.Visible = False
        query = "select UName,Uid,MobileNo,AlternateMob,City,Email,Limits,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk,NotAllowedService,DMT_Active,Address,Company,Aadhaar,Panno,GstNo from userinfo order by uname"
        da1 = New MySqlDataAdapter(query, frmcon1)
        ShowGrid()
        ClearText()
        EnableText(False)
        EnableButton(True)
    End Sub

    ''' <summary>
    ''' Resets every advanced-setting input and AdvUserTrue, fills the admin list, and swaps Panel2
    ''' for the advanced panel.
    ''' </summary>
    Private Sub btnAdvanceSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanceSetting.Click
        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader
        Dim list As New List(Of String)

        AdvUserTrue = False
        cmbadvAdmin.Text = ""
        cmbadvDis.Text = ""
        cmbadvDeal.Text = ""
        cmbadvUser.Text = ""
        txtAdvBalCap.Clear()
        txtAdvFailAttempt.Clear()
        txtAdvLimit.Clear()
        chkAdvApi.Checked = False
        chkAdvDoAcc.Checked = False
        chkAdvGprs.Checked = False
        chkAdvGprsWeb.Checked = False
        chkAdvIsActive.Checked = False
        chkAdvJson.Checked = False
        chkAdvMessenger.Checked = False
        chkAdvSms.Checked = False
        cmbadvAdmin.Items.Clear()
        ' "---" heads each level's list as the choice meaning no selection there; the update
        ' button treats it like an empty box.
        list.Add("---")
        cmd = New MySqlCommand("Select UName from userinfo where TypeName='Admin'", frmcon1)
        dr = cmd.ExecuteReader
        While dr.Read
            list.Add(dr.Item("UName").ToString)
        End While
        dr.Close()
        cmbadvAdmin.Items.AddRange(list.ToArray)
        Panel2.Visible = False
        pnlAdvanceSetting.Visible = True
        pnlAdvanceSetting.Show()
        pnlAdvanceSetting.Location = New Point(10, 9)
    End Sub
    Private Sub cmbadvAdmin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbadvAdmin.SelectedIndexChanged
        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader
        Dim list As New List(Of String)
        cmbadvDis.Items.Clear()
        ' Clearing this list, or resetting its text, raises this event with nothing selected;
        ' the list below it then stays empty.
        If cmbadvAdmin.SelectedItem Is Nothing Then Exit Sub
        list.Add("---")
        ' cmbTypeName sets an Admin's parent to the name in txtuser, so an admin row can name
        ' itself as parent. Excluding that name keeps the admin from appearing in its own
        ' distributor list.
        cmd = New MySqlCommand("Select UName from userinfo where Parent=@parent and uname<>@parent", frmcon1)
        cmd.Parameters.AddWithValue("@parent", cmbadvAdmin.SelectedItem.ToString)
        dr = cmd.ExecuteReader
        While dr.Read
            list.Add(dr.Item("UName").ToString)
        End While
        dr.Close()
        cmbadvDis.Items.AddRange(list.ToArray)
    End Sub
    Private Sub cmbadvDis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbadvDis.SelectedIndexChanged
        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader
        Dim list As New List(Of String)
        cmbadvDeal.Items.Clear()
        If cmbadvDis.SelectedItem Is Nothing Then Exit Sub
        list.Add("---")
        ' Dealers are the rows whose Parent is the chosen distributor; no self-exclusion is
        ' applied at this level.
        cmd = New MySqlCommand("Select UName from userinfo where Parent=@parent", frmcon1)
        cmd.Parameters.AddWithValue("@parent", cmbadvDis.SelectedItem.ToString)
        dr = cmd.ExecuteReader
        While dr.Read
            list.Add(dr.Item("UName").ToString)
        End While
        dr.Close()
        cmbadvDeal.Items.AddRange(list.ToArray)
    End Sub
    Private Sub cmbadvDeal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbadvDeal.SelectedIndexChanged
        Dim cmd As MySqlCommand
        Dim dr As MySqlDataReader
        Dim list As New List(Of String)
        cmbadvUser.Items.Clear()
        If cmbadvDeal.SelectedItem Is Nothing Then Exit Sub
        list.Add("---")
        ' Same pattern one level down: the users under the chosen dealer.
        cmd = New MySqlCommand("Select UName from userinfo where Parent=@parent", frmcon1)
        cmd.Parameters.AddWithValue("@parent", cmbadvDeal.SelectedItem.ToString)
        dr = cmd.ExecuteReader
        While dr.Read
            list.Add(dr.Item("UName").ToString)
        End While
        dr.Close()
        cmbadvUser.Items.AddRange(list.ToArray)
    End Sub

    ''' <summary>
    ''' The deepest level holding a real name decides the call: a user gives (dealer, user), a
    ''' dealer gives (distributor, dealer), a distributor gives (admin, list of names below it) and
    ''' an admin alone gives (admin, admin). AdvUserTrue is raised for the user and distributor
    ''' cases and lowered again at the end.
    ''' </summary>
    Private Sub btnAdvUpdatetoAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvUpdatetoAll.Click
        If cmbadvUser.Text <> "---" And cmbadvUser.Text <> "" Then
            AdvUserTrue = True
            AdvanceUpdate(cmbadvDeal.Text, cmbadvUser.Text)
        ElseIf cmbadvDeal.Text <> "---" And cmbadvDeal.Text <> "" Then
            AdvanceUpdate(cmbadvDis.Text, cmbadvDeal.Text)
        ElseIf cmbadvDis.Text <> "---" And cmbadvDis.Text <> "" Then
            AdvUserTrue = True
            Dim User As String = ""
            Dim cmd As MySqlCommand
            Dim dr As MySqlDataReader
            Dim UserName As String
            ' The union returns names whose parent is the distributor and names whose parent is
            ' one of those, with duplicates removed; the distributor's own name is not among them.
            cmd = New MySqlCommand("select uname from userinfo where parent=@parent union " & _
                                         "select uname from userinfo where parent in " & _
                                         "(select uname from userinfo where parent=@parent) ", frmcon1)
            cmd.Parameters.AddWithValue("@parent", cmbadvDis.Text)
            dr = cmd.ExecuteReader()
            While dr.Read()
                UserName = dr.Item("uname").ToString()
                ' Spaces become NUL characters, which no typed name holds, so Trim keeps them and
                ' an underscore in a name is left alone. Pipes separate names so the later
                ' replacements yield a comma list; "A B" and "C_D" become "A B,C_D,", keeping the
                ' trailing comma because Trim removes only whitespace.
                If UserName.Contains(" ") Then
                    User += UserName.Replace(" ", vbNullChar) & "|"
                Else
                    User += UserName & "|"
                End If
            End While
            dr.Close()
            User = User.Trim()
            User = User.Replace("|", ",")
            User = User.Replace(vbNullChar, " ")
            AdvanceUpdate(cmbadvAdmin.Text, User)
        ElseIf cmbadvAdmin.Text <> "---" And cmbadvAdmin.Text <> "" Then
            AdvanceUpdate(cmbadvAdmin.Text, cmbadvAdmin.Text)
        End If
        ' The message and the grid refresh run for every branch, including when no level is
        ' chosen.
        AdvUserTrue = False
        MsgBox("Record Updated", , "Update Record")
        ShowGrid()
    End Sub

End Class
