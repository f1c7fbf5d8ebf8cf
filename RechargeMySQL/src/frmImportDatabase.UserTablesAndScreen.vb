' Copies tables from the OleDb source (OledbCon) into MySQL (MySqlCon) and drives the import
' screen. Each copy routine opens a reader on the source table, truncates the MySQL table of the
' same name, then inserts row by row with parameterized commands. A row that fails is logged and
' skipped, and the loop moves on to the next row. Text-flag columns become 0 or 1, and date
' columns are rewritten as "yyyy-MM-dd HH:mm:ss" for MySQL. The form load hides the import
' controls, and they appear only once the password typed matches the stored "dbImport" value.
Imports MySql.Data.MySqlClient
Partial Public Class frmImportDatabase
    Inherits System.Windows.Forms.Form

    Private Sub UserInfo()
        ' Row counter used in every log line. It goes up after failed inserts too, so the final
        ' "Rows Inserted" figure is the number of source rows read.
        Dim i As Object = 0
        ' The lock object is created anew on every call, so only this call's own loop ever takes
        ' it.
        Dim buyingLock As New Object
        ' Declared outside the Try so the outer Catch can close it. It stays Nothing if the source
        ' query fails before the reader opens.
        Dim d1 As OleDb.OleDbDataReader = Nothing
        Try
            ' TRUNCATE cannot be rolled back in MySQL, so it runs once the source query has opened;
            ' a failure after it leaves userinfo empty or only partly filled.
            Dim cmd As New MySqlCommand("truncate table userinfo", MySqlCon)
            Dim cmd1 As New OleDb.OleDbCommand("select * from userinfo", OledbCon)
            d1 = cmd1.ExecuteReader()
            cmd.ExecuteNonQuery()
            While d1.Read()
                Try
                    SyncLock (buyingLock)
                        Dim istarred As String
                        ' The field is compared against the text "False" and nothing else. A False
                        ' value gives 0, while True, or any other value, gives 1. Because the
                        ' variable is a String, it then holds "0" or "1". The same rule applies to
                        ' each flag below.
                        If d1(14) = "False" Then
                            istarred = 0
                        Else
                            istarred = 1
                        End If
                        Dim hidefirststep As String
                        If d1(15) = "False" Then
                            hidefirststep = 0
                        Else
                            hidefirststep = 1
                        End If
                        Dim securitycheck As String
                        If d1(17) = "False" Then
                            securitycheck = 0
                        Else
                            securitycheck = 1
                        End If
                        Dim IsReverseMobile As String
                        If d1(18) = "False" Then
                            IsReverseMobile = 0
                        Else
                            IsReverseMobile = 1
                        End If
                        Dim IsOnlyReverseMobile As String
                        If d1(19) = "False" Then
                            IsOnlyReverseMobile = 0
                        Else
                            IsOnlyReverseMobile = 1
                        End If
                        Dim vendor_callback_url As String
                        If d1(20) = "False" Then
                            vendor_callback_url = 0
                        Else
                            vendor_callback_url = 1
                        End If
                        Dim sms_callback_url As String
                        If d1(21) = "False" Then
                            sms_callback_url = 0
                        Else
                            sms_callback_url = 1
                        End If
                        Dim vendorsecuritycheck As String
                        If d1(22) = "False" Then
                            vendorsecuritycheck = 0
                        Else
                            vendorsecuritycheck = 1
                        End If
                        ' Source column 11 is parsed as a date here. A value that cannot be parsed
                        ' throws, and the whole row is logged as failed.
                        Dim dt As DateTime = Convert.ToDateTime(d1(11))
                        ' Holds 27 values in source column order. Column 11 is the reformatted
                        ' date, and columns 14, 15 and 17 to 22 are swapped for their 0/1 flags.
                        ' The rest pass through unchanged.
                        Dim values() As Object = {d1(0), d1(1), d1(2), d1(3), d1(4), d1(5), d1(6), d1(7), d1(8), d1(9), d1(10), dt.ToString("yyyy-MM-dd HH:mm:ss"), d1(12), d1(13), istarred, hidefirststep, d1(16), securitycheck, IsReverseMobile, IsOnlyReverseMobile, vendor_callback_url, sms_callback_url, vendorsecuritycheck, d1(23), d1(24), d1(25), d1(26)}
                        Dim str As String = "insert into userinfo values ("
                        ' Builds "@p0,@p1,...,@p26," with one placeholder per value, so the count
                        ' follows values.Length.
                        For n As Integer = 0 To values.Length - 1
                            str = str & "@p" & n & ","
                        Next
                        ' Appending "0,0,0)" gives 30 values in all: @p0 to @p26 plus three
                        ' literal zeros. This assumes the MySQL userinfo table has exactly 30
                        ' columns, in that order.
                        cmd = New MySqlCommand(str & "0,0,0)", MySqlCon)
                        For n As Integer = 0 To values.Length - 1
                            ' Every value is sent as a string, and MySQL converts it to the column
                            ' type. A DBNull becomes an empty string rather than NULL.
                            cmd.Parameters.AddWithValue("@p" & n, Convert.ToString(values(n)))
                        Next
                        ' 14400 seconds, which is four hours, for each single-row insert.
                        cmd.CommandTimeout = 14400
                        cmd.ExecuteNonQuery()
                    End SyncLock
                Catch ex As Exception
                    ' Each message is inserted at position 0, so the newest entry shows at the
                    ' top. The separator is inserted first, so the message line that follows ends
                    ' up just above it.
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into UserInfo " & vbNewLine)
                End Try
                i = i + 1
            End While
            ' Reached only after every source row has been read. The summary then reports the
            ' total number of rows read.
            d1.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into UserInfo " & vbNewLine)
        Catch ex As Exception
            ' Closes the reader if the failure came after it opened, such as a failed truncate or
            ' read.
            If d1 IsNot Nothing Then d1.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from UserInfo " & vbNewLine)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the two-column purchasesettings table, with both values sent as strings. The source
    ''' query's "order by mobileno" sets the order in which rows are inserted into MySQL.
    ''' </summary>
    Private Sub PurchaseSettings()
        Dim i As Object = 0
        Try
            Dim cmd As New MySqlCommand("truncate table purchasesettings", MySqlCon)
            Dim cmd1 As New OleDb.OleDbCommand("select * from purchasesettings order by mobileno", OledbCon)
            ' The reader is local to the Try, so the outer Catch cannot close it.
            Dim d1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            ' Runs after the source query has opened, as in UserInfo.
            cmd.ExecuteNonQuery()
            While d1.Read()
                Try
                    ' No CommandTimeout is set here, so the provider's default applies to each
                    ' insert.
                    cmd = New MySqlCommand("insert into purchasesettings values (@p0,@p1)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", Convert.ToString(d1(0)))
                    cmd.Parameters.AddWithValue("@p1", Convert.ToString(d1(1)))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into PurchaseSettings " & vbNewLine)
                End Try
                i = i + 1
            End While
            d1.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into PurchaseSettings " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from PurchaseSettings " & vbNewLine)
        End Try
    End Sub
    ''' <summary>
    ''' Copies received. Column 3 is reformatted as a date, and column 5 becomes a 0/1 flag. Columns
    ''' 0, 1, 2 and 4 are passed as strings.
    ''' </summary>
    Private Sub Received()
        Dim i As Object = 0
        Dim d1 As OleDb.OleDbDataReader = Nothing
        Try
            Dim cmd As New MySqlCommand("truncate table received", MySqlCon)
            Dim cmd1 As New OleDb.OleDbCommand("select * from received", OledbCon)
            d1 = cmd1.ExecuteReader()
            cmd.ExecuteNonQuery()
            While d1.Read()
                Try
                    Dim markasviewed As String
                    ' Same "False" text test as UserInfo: only a False value gives 0.
                    If d1(5) = "False" Then
                        markasviewed = 0
                    Else
                        markasviewed = 1
                    End If
                    ' An unparsable date in column 3 throws, and that row is logged and skipped.
                    Dim dt As DateTime = Convert.ToDateTime(d1(3))
                    cmd = New MySqlCommand("insert into received values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", Convert.ToString(d1(0)))
                    cmd.Parameters.AddWithValue("@p1", d1(1).ToString)
                    cmd.Parameters.AddWithValue("@p2", d1(2).ToString)
                    cmd.Parameters.AddWithValue("@p3", dt.ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@p4", d1(4).ToString)
                    ' Passed as the string "0" or "1", held in a String variable.
                    cmd.Parameters.AddWithValue("@p5", markasviewed)
                    cmd.CommandTimeout = 14400
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into Received " & vbNewLine)
                End Try
                i = i + 1
            End While
            d1.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into Received " & vbNewLine)
        Catch ex As Exception
            If d1 IsNot Nothing Then d1.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from Received " & vbNewLine)
        End Try
    End Sub
    ''' <summary>
    ''' Hides every import control, so only the password panel can be used until btnEnter_Click
    ''' succeeds.
    ''' </summary>
    Private Sub frmImportDatabase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Visible = False
        txtsfile1.Visible = False
        cmdsbrowse1.Visible = False
        ChkAll.Visible = False
        ChkAll1.Visible = False
        chkTableList.Visible = False
        chkTableList1.Visible = False
        txt_log.Visible = False
        btnClear.Visible = False
        btnImport.Visible = False
    End Sub
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Dim pass As Object = ""
        ' Reads "dbImport" from the application's CommonAppDataRegistry key, the machine-wide
        ' registry area for the application.
        pass = Application.CommonAppDataRegistry.GetValue("dbImport")
        ' Compared as Object against the typed text. A match fills both lists and reveals the
        ' controls; anything else shows a message and leaves the screen as it was.
        If pass = txtPword.Text Then
            txt_log.Text = ""
            ' chkTableList gets 27 table names and chkTableList1 gets six. The names match the
            ' tables handled by copy routines such as PurchaseSettings and UserInfo.
            chkTableList.Items.Add("ChannelBalance")
            chkTableList.Items.Add("Cominfo")
            chkTableList.Items.Add("ComportSetting")
            chkTableList.Items.Add("ExtraCommision")
            chkTableList.Items.Add("FbSetting")
            chkTableList.Items.Add("GlobalService")
            chkTableList.Items.Add("GlobalSettings")
            chkTableList.Items.Add("GtalkSetting")
            chkTableList.Items.Add("MessageParser")
            chkTableList.Items.Add("MobileCircle")
            chkTableList.Items.Add("OfferSettings")
            chkTableList.Items.Add("PreUssdSetting")
            chkTableList.Items.Add("PreUssdStkSetting")
            chkTableList.Items.Add("PurchaseSettings")
            chkTableList.Items.Add("Quantum")
            chkTableList.Items.Add("RechargeApiSetting")
            chkTableList.Items.Add("Reprocess")
            chkTableList.Items.Add("RechargeParam")
            chkTableList.Items.Add("RechargeParamSetting")
            chkTableList.Items.Add("SimSetting")
            chkTableList.Items.Add("SmsSetting")
            chkTableList.Items.Add("Settings")
            chkTableList.Items.Add("SmsTemplate")
            chkTableList.Items.Add("SurPlus")
            chkTableList.Items.Add("UssdSetting")
            chkTableList.Items.Add("UssdStkSetting")
            chkTableList.Items.Add("YahooSetting")

            chkTableList1.Items.Add("CrDrDetail")
            chkTableList1.Items.Add("CreditDetail")
            chkTableList1.Items.Add("DebitDetail")
            chkTableList1.Items.Add("Inbox")
            chkTableList1.Items.Add("RechargeTable")
            chkTableList1.Items.Add("UserInfo")
            Label1.Visible = True
            txtsfile1.Visible = True
            cmdsbrowse1.Visible = True
            ChkAll.Visible = True
            ChkAll1.Visible = True
            chkTableList.Visible = True
            chkTableList1.Visible = True
            txt_log.Visible = True
            btnClear.Visible = True
            btnImport.Visible = True
            ' Hides the password panel once access is granted.
            Panel2.Visible = False
        Else
            lblWrong.Text = "Wrong Password"
        End If
    End Sub
    Private Sub cmdsbrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsbrowse1.Click
        ' The dialog opens at the user's desktop and offers no new-folder button. Cancelling
        ' leaves txtsfile1 as it was.
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            ' A trailing backslash is added to the chosen path.
            txtsfile1.Text = FolderBrowserDialog1.SelectedPath & "\"
        End If
    End Sub
    Private Sub ChkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        ' Sets every item in chkTableList to match ChkAll, checked or unchecked.
        If ChkAll.Checked Then
            For k As Integer = 0 To chkTableList.Items.Count - 1
                chkTableList.SetItemChecked(k, True)
            Next
        Else
            For k As Integer = 0 To chkTableList.Items.Count - 1
                chkTableList.SetItemChecked(k, False)
            Next
        End If
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Clears the log only; the table lists and chosen folder stay as they are.
        txt_log.Text = ""
    End Sub

End Class
