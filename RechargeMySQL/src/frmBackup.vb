' A settings form for backups: on load it fills its controls from the one row of the backup table
' and from CSV and server-upload entries in GlobalSettingDict. Its save buttons write back to the
' backup table or to GlobalSettings rows, then enable or stop MainForm's CsvTimer or
' ServerUploadTimer with the saved minutes. MakeCsv dumps the userinfo table into a CSV file in a
' daily folder under the saved CSV path, and CompressFile writes a gzip copy beside it. Commands
' on the shared frmcon1 run without opening it, so that connection must already be open when any
' handler fires.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.IO.Compression


Public Class frmBackup
    Dim f As FileInfo
    Dim backuppath, restorepath As String
    ''' <summary>
    ''' Load and btnSave_Click_1 both use these shared objects, and each replaces the command before
    ''' use.
    ''' </summary>
    Dim BackupCom As New MysqlCommand, BackupDr As MysqlDataReader

    Private Sub frmBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the first row is read; btnSave_Click_1 keeps the table to a single row.
        BackupCom = New MysqlCommand("select * from backup", frmcon1)
        BackupDr = BackupCom.ExecuteReader
        If BackupDr.Read = True Then
            Dim SourcePath As String = ""
            SourcePath = BackupDr.Item("Path")
            txtsfile1.Text = SourcePath
            txtMySql.Text = BackupDr.Item("MySqlCommand").ToString.Trim
        Else
            txtsfile1.Text = ""
            txtMySql.Text = ""
        End If
        ' The reader must be closed here because frmcon1 is reused by later commands, and a MySQL
        ' connection allows only one open reader at a time.
        BackupDr.Close()

        ' The settings are late-bound Objects, so .Vall is resolved at run time. A key absent from
        ' the dictionary leaves its control unchanged.
        Dim CsvPath, UserInfoTime, UserInfoTimerActive As Object
        CsvPath = New Object
        UserInfoTime = New Object
        UserInfoTimerActive = New Object
        If GlobalSettingDict.ContainsKey("CsvPath") Then
            CsvPath = GlobalSettingDict("CsvPath")
            txtCsv.Text = CsvPath.Vall.ToString
        End If
        If GlobalSettingDict.ContainsKey("UserInfoTime") Then
            UserInfoTime = GlobalSettingDict("UserInfoTime")
            txtCsvMinute.Text = UserInfoTime.Vall.ToString
        End If
        If GlobalSettingDict.ContainsKey("UserInfoTimerActive") Then
            UserInfoTimerActive = GlobalSettingDict("UserInfoTimerActive")
            Dim d As String = UserInfoTimerActive.Vall.ToString
            ' Only the exact text "True" ticks the box; "true", "1" or any other value clears it.
            If d = "True" Then
                checkActive.Checked = True
            Else
                checkActive.Checked = False
            End If
        End If
        Dim ServerUploadUrl, ServerUploadInterval, ServerUploadActive As Object
        If GlobalSettingDict.ContainsKey("ServerUploadUrl") Then
            ServerUploadUrl = GlobalSettingDict("ServerUploadUrl")
            txtMultiUrl.Text = ServerUploadUrl.Vall.ToString
        End If
        If GlobalSettingDict.ContainsKey("ServerUploadInterval") Then
            ServerUploadInterval = GlobalSettingDict("ServerUploadInterval")
            txtUrlMin.Text = ServerUploadInterval.Vall.ToString
        End If
        If GlobalSettingDict.ContainsKey("ServerUploadActive") Then
            ServerUploadActive = GlobalSettingDict("ServerUploadActive")
            Dim d1 As String = ServerUploadActive.Vall.ToString
            If d1 = "True" Then
                ckhUrlAct.Checked = True
            Else
                ckhUrlAct.Checked = False
            End If
        End If
    End Sub
    Private Sub btnSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Deleting before inserting leaves exactly one row, which Load reads back. The insert
        ' gives no column list, so the table must have exactly these two columns in this order.
        BackupCom = New MysqlCommand("delete from backup", frmcon1)
        BackupCom.ExecuteNonQuery()
        BackupCom = New MysqlCommand("insert into backup values(@Path,@MySqlCommand)", frmcon1)
        BackupCom.Parameters.AddWithValue("@Path", txtsfile1.Text)
        BackupCom.Parameters.AddWithValue("@MySqlCommand", txtMySql.Text.Trim)
        BackupCom.ExecuteNonQuery()
        MsgBox("Record Saved")
    End Sub
    Private Sub cmdsbrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsbrowse1.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            ' The stored folder path ends with a backslash.
            txtsfile1.Text = FolderBrowserDialog1.SelectedPath & "\"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            txtCsv.Text = FolderBrowserDialog1.SelectedPath & "\"
        End If
    End Sub

    Private Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCsv.Click
        ' An empty box defaults to 1 minute before the range check runs.
        If txtCsvMinute.Text = "" Then
            txtCsvMinute.Text = 1
        End If
        ' The timer takes whole minutes, from 1 up to 35791, the most whose milliseconds fit in an
        ' Integer; other text is turned away before anything is saved.
        If Not Integer.TryParse(txtCsvMinute.Text, Nothing) OrElse txtCsvMinute.Text < 1 OrElse txtCsvMinute.Text > 35791 Then
            MsgBox("Enter the minutes as a whole number from 1 to 35791.")
            Exit Sub
        End If
        If txtCsv.Text = "" Then
            MsgBox("Please Select Path for backup")
        Else
            Dim act As String
            If checkActive.Checked = True Then
                act = "True"
            Else
                act = "False"
            End If
            ' These are UPDATEs only, so a setting whose KeyName row does not exist in
            ' GlobalSettings is silently not saved.
            Dim CsvCom = New MySql.Data.MySqlClient.MySqlCommand("Update GlobalSettings  set  Val = @Val where KeyName='CsvPath'", frmcon1)
            CsvCom.Parameters.AddWithValue("@Val", txtCsv.Text)
            CsvCom.ExecuteNonQuery()
            CsvCom = New MySql.Data.MySqlClient.MySqlCommand("Update GlobalSettings  set  Val = @Val where KeyName='UserInfoTime'", frmcon1)
            CsvCom.Parameters.AddWithValue("@Val", txtCsvMinute.Text)
            CsvCom.ExecuteNonQuery()
            ' act is only ever "True" or "False", so the concatenated SQL can hold no other text.
            CsvCom = New MySql.Data.MySqlClient.MySqlCommand("Update GlobalSettings  set  Val = '" & act & "' where KeyName='UserInfoTimerActive'", frmcon1)
            CsvCom.ExecuteNonQuery()
            ' Load and MakeCsv read these keys from GlobalSettingDict rather than the table, so
            ' each of the three saved keys is passed on here after its row is written.
            frmFunction.UpdateChckGlobalSettings("CsvPath")
            frmFunction.UpdateChckGlobalSettings("UserInfoTime")
            frmFunction.UpdateChckGlobalSettings("UserInfoTimerActive")
            MsgBox("Record Saved")
            If checkActive.Checked = True Then
                ' The minutes were checked above. For example, 5 minutes gives 300000 ms.
                Dim miliSecond As Integer = txtCsvMinute.Text
                miliSecond = miliSecond * 60000
                MainForm.CsvTimer.Enabled = True
                MainForm.CsvTimer.Interval = miliSecond
            Else
                ' Unticking stops the timer, but the saved minutes stay stored.
                MainForm.CsvTimer.Enabled = False
            End If
        End If
    End Sub

    Private Sub cmdBackUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackUp.Click
        ' The button is disabled while the backup runs to block repeat clicks. Any exception is
        ' swallowed, so a failure shows no message, and the button is enabled again either way.
        cmdBackUp.Enabled = False
        Try
            MainForm.Take_User_Backup()
            MsgBox("BackUp Completed")
        Catch ex As Exception

        End Try
        cmdBackUp.Enabled = True
    End Sub
   
    Private Sub btnServerBackUp_Click(sender As Object, e As EventArgs) Handles btnServerBackUp.Click
        btnServerBackUp.Enabled = False
        Try
            MainForm.Take_User_BackupServer()
            MsgBox("BackUp Completed")
        Catch ex As Exception

        End Try
        btnServerBackUp.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns every written row joined with no separator between rows. It returns an empty string
    ''' when there are no rows or when an error is caught before the first row.
    ''' </summary>
    Friend Function MakeCsv()
        ' One slot for each of the 35 userinfo columns the header names.
        Dim arr(34) As String
        Dim strData, AllData, BackUp As String
        strData = ""
        AllData = ""
        BackUp = ""
        Try
            ' The day, as dd-MM-yyyy, names a subfolder, so each day's exports collect in one
            ' folder under the CSV path.
            Dim SaveDate As Object = System.DateTime.Now.ToString("dd-MM-yyyy")
            Dim CsvPath As Object
            CsvPath = New Object
            If GlobalSettingDict.ContainsKey("CsvPath") Then
                CsvPath = GlobalSettingDict("CsvPath")
                BackUp = CsvPath.Vall.ToString
                BackUp = BackUp + "\" + SaveDate
            End If
            If Not System.IO.Directory.Exists(BackUp) Then
                System.IO.Directory.CreateDirectory(BackUp)
            End If

            ' Path to save the file
            BackUp = BackUp & "\UserInfo " & System.DateTime.Now.ToString("dd-MM-yyyy HH-mm-ss") & ".csv"
            Dim csvWriter As StreamWriter = New StreamWriter(BackUp)

            ' Set file top row
            csvWriter.WriteLine("UserName,UserId,MobileNo,AlternateMobileNo,PIN,City,Email,Limits,FailAttempt,TypeName,Parent,CreatedDate,Balance,BalanceCap,IsActive,DoAccounting,AllowedService,Sms,GprsApp,GprsWeb,Json,Api,Gtalk,NotAllowedService,Json_Key,GprsApp_Key,Desktop_Key,DMT_Balance,DMT_BalanceCap,DMT_Active,Address,Company,Aadhaar,Panno,GstNo")
            ' A separate connection built from ConStr is opened and disposed here, so this reader
            ' never collides with readers on frmcon1.
            Using myCon As New MySqlConnection(ConStr)
                Using myCmd As New MySqlCommand("select * from userinfo order by uname", myCon)
                    myCon.Open()
                    Using myReader As MySqlDataReader = myCmd.ExecuteReader
                        While myReader.Read
                            'Loop through the fields and add 
                            For i As Integer = 0 To myReader.FieldCount - 1
                                ' DBNull.ToString gives an empty string, and in VB an empty string
                                ' equals Nothing, so null and empty fields both become "". Commas
                                ' become semicolons so a value cannot shift the columns; for
                                ' example "Delhi, India" is written as "Delhi; India". Quotes and
                                ' line breaks are left as they are.
                                If ([myReader](i)).ToString() <> Nothing Then
                                    ' arr holds 35 slots, so the query must return no more than 35
                                    ' columns.
                                    arr(i) = ([myReader](i)).ToString().Replace(",", ";")
                                Else
                                    arr(i) = ""
                                End If

                            Next
                            ' Only the first FieldCount slots are joined, so the columns line up
                            ' with the header when the table has the 35 expected columns.
                            strData = arr(0)
                            For i As Integer = 1 To myReader.FieldCount - 1
                                strData = strData & "," & arr(i)
                            Next
                            csvWriter.WriteLine(strData)
                            AllData = AllData + strData
                        End While
                    End Using
                End Using
            End Using

            ' Closing flushes the buffered text, so CompressFile reads the complete file.
            csvWriter.Close()
            ' The .csv file is kept; the .gz file is written next to it.
            CompressFile(BackUp)
        Catch ex As Exception
            strData = ""
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error in Make Csv")
        End Try
       
        Return AllData
    End Function
    ''' <summary>
    ''' Reads the whole file into one byte array, so its size must fit in an Integer. The output
    ''' name replaces every ".csv" in the path, so "UserInfo a.csv" becomes "UserInfo a.gz".
    ''' </summary>
    Shared Sub CompressFile(ByVal path As String)
        Dim sourceFile As FileStream = File.OpenRead(path)
        Dim destinationFile As FileStream = File.Create(path.Replace(".csv", "") & ".gz")

        Dim bytes As Byte()
        ReDim bytes(CInt(sourceFile.Length) - 1)
        sourceFile.Read(bytes, 0, bytes.Length)
        ' Disposing the GZipStream writes the gzip trailer and also closes destinationFile,
        ' because leaveOpen is not set.
        Using destinationCompresStream As New GZipStream(destinationFile, CompressionMode.Compress)
            destinationCompresStream.Write(bytes, 0, bytes.Length)
        End Using
        sourceFile.Close()
        destinationFile.Close()
    End Sub
    ''' <summary>
    ''' Saves the server-upload URL, the minutes and the active flag to GlobalSettings. It follows
    ''' the same steps as btnCsv_Click and drives ServerUploadTimer instead of CsvTimer.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If txtUrlMin.Text = "" Then
            txtUrlMin.Text = 1
        End If
        If Not Integer.TryParse(txtUrlMin.Text, Nothing) OrElse txtUrlMin.Text < 1 OrElse txtUrlMin.Text > 35791 Then
            MsgBox("Enter the minutes as a whole number from 1 to 35791.")
            Exit Sub
        End If
        If txtMultiUrl.Text = "" Then
            MsgBox("Please Select Path for backup")
        Else
            Dim act As String
            If ckhUrlAct.Checked = True Then
                act = "True"
            Else
                act = "False"
            End If
            Dim Cmd = New MySql.Data.MySqlClient.MySqlCommand("Update GlobalSettings  set  Val = @Val where KeyName='ServerUploadUrl'", frmcon1)
            Cmd.Parameters.AddWithValue("@Val", txtMultiUrl.Text)
            Cmd.ExecuteNonQuery()
            Cmd = New MySql.Data.MySqlClient.MySqlCommand("Update GlobalSettings  set  Val = @Val where KeyName='ServerUploadInterval'", frmcon1)
            Cmd.Parameters.AddWithValue("@Val", txtUrlMin.Text)
            Cmd.ExecuteNonQuery()
            ' act is only ever "True" or "False", as in btnCsv_Click.
            Cmd = New MySql.Data.MySqlClient.MySqlCommand("Update GlobalSettings  set  Val = '" & act & "' where KeyName='ServerUploadActive'", frmcon1)
            Cmd.ExecuteNonQuery()
            frmFunction.UpdateChckGlobalSettings("ServerUploadUrl")
            frmFunction.UpdateChckGlobalSettings("ServerUploadInterval")
            frmFunction.UpdateChckGlobalSettings("ServerUploadActive")
            MsgBox("Record Saved")
            If ckhUrlAct.Checked = True Then
                ' The same minutes-to-milliseconds conversion and limits as the CSV timer apply
                ' here, checked the same way above.
                Dim time As Integer = txtUrlMin.Text
                time = time * 60000
                MainForm.ServerUploadTimer.Enabled = True
                MainForm.ServerUploadTimer.Interval = time
            Else
                ' Unticking stops uploads, but the URL and minutes stay saved.
                MainForm.ServerUploadTimer.Enabled = False
            End If
        End If
    End Sub
End Class
