' Maintains rows of the MySQL userinfo table from a Windows Forms screen. A grid lists every user;
' clicking a row copies its columns into the edit controls; Add fills in defaults; Save either
' inserts a new row or updates the row whose UName matches. Form-level state ties the handlers
' together: context decides which branch Save takes, GetBal keeps the balance as it was loaded so
' Save can log a change to UserData, and SrchFlag carries checkAlready's duplicate result back to
' the insert. ShowGrid opens its own connection from ConStr, but the duplicate checks and the save
' commands run on frmcon1, which must already be open. Option Strict Off is relied on throughout:
' strings go into Integer variables, Object values are compared to strings, and grid cells are
' assigned to Checked without explicit conversion.
Option Strict Off
Option Explicit On

Imports MySql.Data.MySqlClient
Partial Public Class frmUser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets every input control to blank or unchecked. cmbTypeName is deselected by index, while
    ''' cmbParent only has its text emptied. Save replaces several of these blanks with defaults, so
    ''' clearing here does not leave empty values in the database.
    ''' </summary>
    Public Sub ClearText()
        txtuser.Clear()
        txtpass.Clear()
        txtmobile.Clear()
        txtpin.Clear()
        txtcity.Clear()
        txtemail.Clear()
        txtlimit.Clear()
        txtFailAttempt.Clear()
        cmbTypeName.SelectedIndex = -1
        cmbParent.Text = ""
        txtBalanceCap.Clear()
        txtbalance.Clear()
        txtAllwdSer.Clear()
        txtAltMobNo.Clear()
        chkIsActive.Checked = False
        chkDoAccnt.Checked = False
        ChkSms.Checked = False
        ChkGprsApp.Checked = False
        ChkGprsWeb.Checked = False
        ChkJsonWeb.Checked = False
        ChkApi.Checked = False
        chkGtalk.Checked = False
        txtNtAllwdSer.Clear()
        txtDmtBalance.Clear()
        txtDmt_Bal_Cap.Clear()
        chkDMT.Checked = False
        txtAddress.Clear()
        txtAadhar.Clear()
        txtPan.Clear()
        txtGst.Clear()
        txtCompany.Clear()
    End Sub

    ''' <summary>
    ''' Startup hides Panel3 and Panellbl and empties GetBal so no stale balance is compared later.
    ''' It then loads the grid and calls EnableText(False) and EnableButton(True), the same pair
    ''' Cancel and Save call when they finish.
    ''' </summary>
    Private Sub frmUser_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Panel3.Visible = False
            Panellbl.Visible = False
            GetBal = ""
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fills dguser from a fresh DataTable and shows the row count. The Finally block disposes da1
    ''' and sets it to Nothing, so each call builds a new adapter unless a caller has assigned da1
    ''' just before.
    ''' </summary>
    Private Sub ShowGrid()
        Dim xcon As New MySqlConnection()
        Dim dt As New DataTable
        Try
            xcon.ConnectionString = ConStr
            If xcon.State = ConnectionState.Closed Then
                xcon.Open()
            End If
            ' cmdcancel_Click assigns da1 an adapter on frmcon1 before calling here, and in that
            ' case Fill uses frmcon1 rather than xcon.
            If da1 Is Nothing Then
                ' The column order of this select fixes the grid indexes that dguser_Click reads:
                ' UName 0, Uid 1, MobileNo 2, and so on up to GstNo 28. CreatedDate (10) is not
                ' read back, so any change to this list must be matched there.
                query = "select UName,Uid,MobileNo,AlternateMob,City,Email,Limits,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk,NotAllowedService,DMT_Active,Address,Company,Aadhaar,Panno,GstNo from userinfo order by uname"
                da1 = New MySqlDataAdapter(query, xcon)
            End If
            da1.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dguser.DataSource = dt
            xcon.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            xcon.Close()
            da1.Dispose()
            da1 = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Setting context to "Add" sends the next Save down the insert branch. ClearText runs before
    ''' the defaults are written so they survive: fail attempts 10, limit 100, allowed and
    ''' not-allowed services "*", balance 0, balance cap 100.
    ''' </summary>
    Private Sub cmdadd_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        txtuser.Focus()
        txtFailAttempt.Text = 10
        txtlimit.Text = 100
        txtAllwdSer.Text = "*"
        txtNtAllwdSer.Text = "*"
        txtbalance.Text = 0
        txtBalanceCap.Text = 100
    End Sub

    ''' <summary>
    ''' Runs only when a user is loaded. The registry value "PasswordChange" controls Panellbl: it
    ''' shows only when the stored value is the text "False", and a missing value (Nothing) compares
    ''' unequal, so the label stays hidden. context is not changed here, so Save will update unless
    ''' it still holds "Add".
    ''' </summary>
    Private Sub cmdedit_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdedit.Click
        If txtuser.Text <> "" Then
            Dim pass = Application.CommonAppDataRegistry.GetValue("PasswordChange")
            If pass = "False" Then
                Panellbl.Visible = True
            Else
                Panellbl.Visible = False
            End If
            lblWrong.Text = ""
            txtPword.Text = ""
            Panel3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Ignored while cmdsave is enabled, so clicking the grid mid-edit cannot overwrite unsaved
    ''' input. Cells read without ToString are converted implicitly and need a non-NULL value; the
    ''' ToString ones turn NULL into empty text.
    ''' </summary>
    Private Sub dguser_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dguser.Click
        If cmdsave.Enabled = False Then
            GetBal = ""
            pos = dguser.CurrentRowIndex
            If pos < 0 Then Exit Sub
            txtuser.Text = dguser.Item(pos, 0)
            ' The Uid column (index 1) goes into txtpass, and Save writes txtpass back as UId.
            txtpass.Text = dguser.Item(pos, 1)
            txtmobile.Text = dguser.Item(pos, 2)
            txtAltMobNo.Text = dguser.Item(pos, 3).ToString
            txtcity.Text = dguser.Item(pos, 4).ToString
            txtemail.Text = dguser.Item(pos, 5).ToString
            txtlimit.Text = dguser.Item(pos, 6)
            txtFailAttempt.Text = dguser.Item(pos, 7)
            cmbTypeName.Text = dguser.Item(pos, 8)
            cmbParent.Text = dguser.Item(pos, 9)
            txtbalance.Text = dguser.Item(pos, 11)
            ' GetBal keeps the loaded balance as text, and Save compares it with txtbalance to
            ' decide whether to write a UserData row.
            GetBal = dguser.Item(pos, 11)
            txtBalanceCap.Text = dguser.Item(pos, 12).ToString
            chkIsActive.Checked = dguser.Item(pos, 13)
            chkDoAccnt.Checked = dguser.Item(pos, 14)
            txtAllwdSer.Text = dguser.Item(pos, 15).ToString
            ChkSms.Checked = dguser.Item(pos, 16)
            ChkApi.Checked = dguser.Item(pos, 20)
            ChkGprsApp.Checked = dguser.Item(pos, 17)
            ChkGprsWeb.Checked = dguser.Item(pos, 18)
            ChkJsonWeb.Checked = dguser.Item(pos, 19)
            chkGtalk.Checked = dguser.Item(pos, 21)
            txtNtAllwdSer.Text = dguser.Item(pos, 22)
            ' The value is passed as a string and converted to Boolean implicitly.
            chkDMT.Checked = dguser.Item(pos, 23).ToString
            txtAddress.Text = dguser.Item(pos, 24).ToString
            txtCompany.Text = dguser.Item(pos, 25).ToString
            txtAadhar.Text = dguser.Item(pos, 26).ToString
            txtPan.Text = dguser.Item(pos, 27).ToString
            txtGst.Text = dguser.Item(pos, 28).ToString
        End If
    End Sub

    ''' <summary>
    ''' This handler asks for confirmation, then only sets context to "delete" and opens Panel3, the
    ''' same way Edit does; no row is removed here. The MessageBox result is compared with
    ''' MsgBoxResult.Yes, which works because it and DialogResult.Yes both equal 6.
    ''' </summary>
    Private Sub cmddelete_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmddelete.Click
        Try
            Dim inputValue As Object
            Dim ans As Object = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            flag = False
            If ans = MsgBoxResult.Yes Then
                If txtuser.Text <> "" Then
                    context = "delete"
                    inputValue = Application.CommonAppDataRegistry.GetValue("PasswordChange")
                    If inputValue = "False" Then
                        Panellbl.Visible = True
                    Else
                        Panellbl.Visible = False
                    End If
                    lblWrong.Text = ""
                    txtPword.Text = ""
                    Panel3.Visible = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        End Try
    End Sub

    ''' <summary>
    ''' Hides Panel3 and rebuilds da1 on frmcon1 so the refresh runs on that connection. It then
    ''' discards the input and restores the button and field state used when no edit is in progress.
    ''' </summary>
    Private Sub cmdcancel_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdcancel.Click
        Panel3.Visible = False
        query = "select UName,Uid,MobileNo,AlternateMob,City,Email,Limits,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk,NotAllowedService,DMT_Active,Address,Company,Aadhaar,Panno,GstNo from userinfo order by uname"
        da1 = New MySqlDataAdapter(query, frmcon1)
        ShowGrid()
        ClearText()
        EnableText(False)
        EnableButton(True)
    End Sub

    Private Sub cmdclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Looks up any row sharing the entered name or mobile and reads only the first row returned.
    ''' For example, if the stored row is name "abc" with mobile "111", entering "abc" with "222"
    ''' fails the first two tests and gives "UserName already Exists". When one row matches by name
    ''' and a different row matches by mobile, only the first row is judged.
    ''' </summary>
    Public Sub checkAlready()
        Dim cmd As MySqlCommand
        Dim rsult As MySqlDataReader
        Dim uname, mob As Object
        SrchFlag = False
        cmd = New MySqlCommand("select * from userinfo where uname=@uname or mobileno=@mobileno ", frmcon1)
        cmd.Parameters.AddWithValue("@uname", txtuser.Text)
        cmd.Parameters.AddWithValue("@mobileno", txtmobile.Text)
        rsult = cmd.ExecuteReader
        If rsult.Read Then
            uname = ""
            mob = ""
            uname = rsult.Item("UName")
            mob = rsult.Item("MobileNo")
            If txtuser.Text = uname And txtmobile.Text = mob Then
                MsgBox("UserName and MobileNo already Exists.")
                SrchFlag = True
            ElseIf txtmobile.Text = mob Then
                MsgBox("MobileNo already Exists.")
                SrchFlag = True
            ElseIf txtuser.Text = uname Then
                MsgBox("UserName already Exists")
                SrchFlag = True
            End If
        End If
        ' The reader must be closed because frmcon1 is reused by the next command, and a MySQL
        ' connection allows one open reader at a time.
        rsult.Close()
    End Sub


    ''' <summary>
    ''' Turns each checkbox into a 0/1 flag, fills blank fields with defaults, checks the alternate
    ''' mobile, then inserts or updates depending on context. Afterwards it refreshes the shared
    ''' user data and the grid.
    ''' </summary>
    Private Sub cmdsave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdsave.Click
        Dim cmd As MySqlCommand
        Dim managesms, managegprs, manageapi, manageallowd, managenotAllowd As Integer
        Dim managejson, managegtalk, DmtAct, manageApiFlag As Integer
        Dim curUSr, ADDFund, addeddt, ntallowd As String
        Try
            Panel3.Visible = False
            curUSr = ""
            ADDFund = ""
            ' One timestamp is used for both the new user's CreatedDate and the UserData balance
            ' log.
            addeddt = Convert.ToDateTime(Now).ToString("yyyy-MM-dd HH:mm:ss")
            If chkIsActive.Checked = True Then
                ' The variable names do not match the columns they feed: chkIsActive goes to
                ' IsActive, chkDoAccnt to DoAccounting, ChkSms to Sms, ChkGprsApp to GprsApp,
                ' ChkGprsWeb to GprsWeb, ChkJsonWeb to Json, ChkApi to Api and chkGtalk to Gtalk.
                ' Each "1" or "0" string becomes the Integer 1 or 0 and is turned back into a
                ' string with CStr when bound.
                managesms = "1"
            Else
                managesms = "0"
            End If

            If chkDoAccnt.Checked = True Then
                managegprs = "1"
            Else
                managegprs = "0"
            End If

            If ChkSms.Checked = True Then
                manageallowd = "1"
            Else
                manageallowd = "0"
            End If

            If ChkGprsApp.Checked = True Then
                manageapi = "1"
            Else
                manageapi = "0"
            End If

            If ChkGprsWeb.Checked = True Then
                managejson = "1"
            Else
                managejson = "0"
            End If

            If ChkJsonWeb.Checked = True Then
                managenotAllowd = "1"
            Else
                managenotAllowd = "0"
            End If

            If chkGtalk.Checked = True Then
                managegtalk = "1"
            Else
                managegtalk = "0"
            End If

            If ChkApi.Checked = True Then
                manageApiFlag = "1"
            Else
                manageApiFlag = "0"
            End If

            ' Only an exactly empty box becomes "*". Text of spaces only is not equal to "", so
            ' Trim turns it into "" and that is stored.
            If txtAllwdSer.Text = "" Then
                curUSr = "*"
            Else
                curUSr = Trim(txtAllwdSer.Text)
            End If

            If txtNtAllwdSer.Text = "" Then
                ntallowd = "*"
            Else
                ntallowd = Trim(txtNtAllwdSer.Text)
            End If

            If chkDMT.Checked = True Then
                DmtAct = 1
            Else
                DmtAct = 0
            End If

            ' The defaults are written back into the controls, so they are bound below; ClearText
            ' wipes them once the save finishes.
            If txtDmtBalance.Text = "" Then
                txtDmtBalance.Text = 0
            End If

            If txtDmt_Bal_Cap.Text = "" Then
                txtDmt_Bal_Cap.Text = 0
            End If

            If txtAddress.Text = "" Then
                txtAddress.Text = "*"
            End If

            If txtCompany.Text = "" Then
                txtCompany.Text = "*"
            End If

            If txtAadhar.Text = "" Then
                txtAadhar.Text = "*"
            End If

            If txtPan.Text = "" Then
                txtPan.Text = "*"
            End If

            If txtGst.Text = "" Then
                txtGst.Text = "*"
            End If

            ' Runs before either branch, so a clash stops both insert and update. Panel3 is
            ' already hidden by this point.
            If txtAltMobNo.Text <> "" Then
                Dim ExistAlternate = CheckAlternateNumber()
                If ExistAlternate <> "" Then
                    MsgBox(txtAltMobNo.Text & " is already register with User : " & ExistAlternate)
                    Exit Sub
                End If
            End If

            ' For a new row of type "User", the CreateDealersUser entry in GlobalSettingDict can
            ' block creation when its Vall is the text "False". If the key is absent, creation is
            ' allowed.
            If context = "Add" Then
                If Me.cmbTypeName.Text = "User" Then
                    If GlobalSettingDict.ContainsKey("CreateDealersUser") Then
                        Dim isDealerCreate As Object = GlobalSettingDict.Item("CreateDealersUser")
                        Dim isDealerCreateValue As String = isDealerCreate.Vall
                        If isDealerCreateValue = "False" Then
                            MsgBox("Dealer cannot create User. ")
                            Exit Sub
                        End If
                    End If
                End If

                ' The generated id is both bound as UId and shown in txtpass. checkAlready runs
                ' after it and sets SrchFlag.
                ADDFund = ObjFunction.GetUserId
                txtpass.Text = ADDFund
                checkAlready()
                ' When a duplicate is found the insert is skipped, but execution still continues
                ' to the MainForm refreshes and the final clear and reload.
                If SrchFlag = False Then
                    cmd = New MySqlCommand("insert into userinfo(UName,UId,MobileNo,AlternateMob,Pin,City,Email,Limits,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk,NotAllowedService,DMT_Balance,DMT_BalanceCap,DMT_Active,Address,Company,Aadhaar,Panno,Gstno) values (@UName,@UId,@MobileNo,@AlternateMob,@Pin,@City,@Email,@Limits,@FailAttempt,@TypeName,@Parent,@CreatedDate,@Balance,@BalanceCap,@IsActive,@DoAccounting,@AllowedService,@Sms,@GprsApp,@GprsWeb,@Json,@Api,@Gtalk ,@NotAllowedService,@DMT_Balance,@DMT_BalanceCap,@DMT_Active,@Address,@Company,@Aadhaar,@Panno,@Gstno) ", frmcon1)
                    cmd.Parameters.AddWithValue("@UName", txtuser.Text)
                    cmd.Parameters.AddWithValue("@UId", ADDFund)
                    cmd.Parameters.AddWithValue("@MobileNo", txtmobile.Text)
                    cmd.Parameters.AddWithValue("@AlternateMob", txtAltMobNo.Text)
                    cmd.Parameters.AddWithValue("@Pin", txtpin.Text)
                    cmd.Parameters.AddWithValue("@City", txtcity.Text)
                    cmd.Parameters.AddWithValue("@Email", txtemail.Text)
                    ' Val reads the leading number and returns 0 for non-numeric text; for
                    ' example, "12abc" becomes 12. The update branch binds these same fields as
                    ' raw text instead.
                    cmd.Parameters.AddWithValue("@Limits", Val(txtlimit.Text))
                    cmd.Parameters.AddWithValue("@FailAttempt", Val(txtFailAttempt.Text))
                    cmd.Parameters.AddWithValue("@TypeName", cmbTypeName.Text)
                    cmd.Parameters.AddWithValue("@Parent", cmbParent.Text)
                    cmd.Parameters.AddWithValue("@CreatedDate", addeddt)
                    cmd.Parameters.AddWithValue("@Balance", Val(txtbalance.Text))
                    cmd.Parameters.AddWithValue("@BalanceCap", CStr(Val(txtBalanceCap.Text)))
                    cmd.Parameters.AddWithValue("@IsActive", CStr(managesms))
                    cmd.Parameters.AddWithValue("@DoAccounting", CStr(managegprs))
                    cmd.Parameters.AddWithValue("@AllowedService", curUSr)
                    cmd.Parameters.AddWithValue("@Sms", CStr(manageallowd))
                    cmd.Parameters.AddWithValue("@GprsApp", CStr(manageapi))
                    cmd.Parameters.AddWithValue("@GprsWeb", CStr(managejson))
                    cmd.Parameters.AddWithValue("@Json", CStr(managenotAllowd))
                    cmd.Parameters.AddWithValue("@Api", CStr(manageApiFlag))
                    cmd.Parameters.AddWithValue("@Gtalk", CStr(managegtalk))
                    cmd.Parameters.AddWithValue("@NotAllowedService", ntallowd)
                    cmd.Parameters.AddWithValue("@DMT_Balance", Val(txtDmtBalance.Text))
                    cmd.Parameters.AddWithValue("@DMT_BalanceCap", Val(txtDmt_Bal_Cap.Text))
                    cmd.Parameters.AddWithValue("@DMT_Active", DmtAct)
                    cmd.Parameters.AddWithValue("@Address", txtAddress.Text)
                    cmd.Parameters.AddWithValue("@Company", txtCompany.Text)
                    cmd.Parameters.AddWithValue("@Aadhaar", txtAadhar.Text)
                    cmd.Parameters.AddWithValue("@Panno", txtPan.Text)
                    cmd.Parameters.AddWithValue("@Gstno", txtGst.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Saved", , "Insert Record")
                End If
                MainForm.GetWalkInUser()
                MainForm.GetPaymentnTfrRetUser()
            Else
                ' This is a text comparison, so "500" against "500.00" also writes a log row, with
                ' a difference of 0. For example, GetBal "500" and a new balance "650" log
                ' OrignalBalance 500, NewBalance 650 and BalanceDiff 150.
                If GetBal <> txtbalance.Text Then
                    ' A failure writing the log row only shows a message; the userinfo update
                    ' below still runs.
                    Try
                        Dim bal As Object = Val(txtbalance.Text) - Val(GetBal)
                        cmd = New MySqlCommand("insert into UserData(UId,UName,MobileNo,TypeName,Parent,OrignalBalance,NewBalance,BalanceDiff,CreatedDate) values (@UId,@UName,@MobileNo,@TypeName,@Parent,@OrignalBalance,@NewBalance,@BalanceDiff,@CreatedDate) ", frmcon1)
                        cmd.Parameters.AddWithValue("@UId", txtpass.Text)
                        cmd.Parameters.AddWithValue("@UName", txtuser.Text)
                        cmd.Parameters.AddWithValue("@MobileNo", txtmobile.Text)
                        cmd.Parameters.AddWithValue("@TypeName", cmbTypeName.Text)
                        cmd.Parameters.AddWithValue("@Parent", cmbParent.Text)
                        cmd.Parameters.AddWithValue("@OrignalBalance", Val(GetBal))
                        cmd.Parameters.AddWithValue("@NewBalance", Val(txtbalance.Text))
                        cmd.Parameters.AddWithValue("@BalanceDiff", Val(bal))
                        cmd.Parameters.AddWithValue("@CreatedDate", addeddt)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.Message & ex.StackTrace, , "Error In Updating User Bal Data")
                    End Try
                End If
                ' The row is found by UName, which is not in the SET list, so a name cannot be
                ' changed here. Editing txtuser aims the update at whichever row has the new name,
                ' if any.
                cmd = New MySqlCommand("update userinfo set UId=@UId,mobileno=@mobileno ,AlternateMob=@AlternateMob,Pin=@Pin,City=@City,Email=@Email,Limits=@Limits,FailAttempt=@FailAttempt,TypeName=@TypeName,Parent=@Parent,Balance=@Balance,BalanceCap=@BalanceCap,IsActive=@IsActive,DoAccounting=@DoAccounting,AllowedService=@AllowedService,sms=@sms,gprsapp=@gprsapp,gprsweb=@gprsweb,json=@json,api=@api,gtalk=@gtalk,NotAllowedService=@NotAllowedService,DMT_Balance=@DMT_Balance,DMT_BalanceCap=@DMT_BalanceCap,DMT_Active=@DMT_Active,Address=@Address,Company=@Company,Aadhaar=@Aadhaar,Panno=@Panno,Gstno=@Gstno where uname=@uname ", frmcon1)
                cmd.Parameters.AddWithValue("@UId", txtpass.Text)
                cmd.Parameters.AddWithValue("@mobileno", txtmobile.Text)
                cmd.Parameters.AddWithValue("@AlternateMob", txtAltMobNo.Text)
                cmd.Parameters.AddWithValue("@Pin", txtpin.Text)
                cmd.Parameters.AddWithValue("@City", txtcity.Text)
                cmd.Parameters.AddWithValue("@Email", txtemail.Text)
                cmd.Parameters.AddWithValue("@Limits", txtlimit.Text)
                cmd.Parameters.AddWithValue("@FailAttempt", txtFailAttempt.Text)
                cmd.Parameters.AddWithValue("@TypeName", cmbTypeName.Text)
                cmd.Parameters.AddWithValue("@Parent", cmbParent.Text)
                cmd.Parameters.AddWithValue("@Balance", txtbalance.Text)
                cmd.Parameters.AddWithValue("@BalanceCap", txtBalanceCap.Text)
                cmd.Parameters.AddWithValue("@IsActive", CStr(managesms))
                cmd.Parameters.AddWithValue("@DoAccounting", CStr(managegprs))
                cmd.Parameters.AddWithValue("@AllowedService", curUSr)
                cmd.Parameters.AddWithValue("@sms", CStr(manageallowd))
                cmd.Parameters.AddWithValue("@gprsapp", CStr(manageapi))
                cmd.Parameters.AddWithValue("@gprsweb", CStr(managejson))
                cmd.Parameters.AddWithValue("@json", CStr(managenotAllowd))
                cmd.Parameters.AddWithValue("@api", CStr(manageApiFlag))
                cmd.Parameters.AddWithValue("@gtalk", CStr(managegtalk))
                cmd.Parameters.AddWithValue("@NotAllowedService", ntallowd)
                cmd.Parameters.AddWithValue("@DMT_Balance", txtDmtBalance.Text)
                cmd.Parameters.AddWithValue("@DMT_BalanceCap", txtDmt_Bal_Cap.Text)
                cmd.Parameters.AddWithValue("@DMT_Active", DmtAct)
                cmd.Parameters.AddWithValue("@Address", txtAddress.Text)
                cmd.Parameters.AddWithValue("@Company", txtCompany.Text)
                cmd.Parameters.AddWithValue("@Aadhaar", txtAadhar.Text)
                cmd.Parameters.AddWithValue("@Panno", txtPan.Text)
                cmd.Parameters.AddWithValue("@Gstno", txtGst.Text)
                cmd.Parameters.AddWithValue("@uname", txtuser.Text)
                cmd.ExecuteNonQuery()
                MsgBox("Record Updated", , "Update Record")
            End If
            ' Runs after both branches and receives the mobile and the user name.
            ObjFunction.UpdateUsersDict(txtmobile.Text, txtuser.Text)
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()

        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the name of another user (not txtuser) whose main or alternate mobile equals the
    ''' entered alternate number, or "" when none matches. Only the first match is returned, and the
    ''' Object result always holds a String.
    ''' </summary>
    Private Function CheckAlternateNumber() As Object
        Dim cmd As MySqlCommand
        Dim rsult As MySqlDataReader
        Dim uname As String = ""
        cmd = New MySqlCommand("select uname from userinfo where (mobileno=@altmob or AlternateMob=@altmob) and uname<>@uname  ", frmcon1)
        cmd.Parameters.AddWithValue("@altmob", txtAltMobNo.Text)
        cmd.Parameters.AddWithValue("@uname", txtuser.Text)
        rsult = cmd.ExecuteReader
        If rsult.Read Then
            uname = rsult.Item("uname").ToString
        End If
        rsult.Close()
        Return uname
    End Function

    ''' <summary>
    ''' Swaps Panel2 for Panel1 and places Panel1 at (10, 9).
    ''' </summary>
    Private Sub btnsrch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnsrch.Click
        Panel2.Hide()
        Panel1.Show()
        Panel1.Location = New Point(10, 9)
    End Sub

    ''' <summary>
    ''' Reverses btnsrch_Click by hiding Panel1 and showing Panel2 again.
    ''' </summary>
    Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
        Panel1.Hide()
        Panel2.Show()
    End Sub

End Class
