' Handles the toolbar and status buttons of a form that lists recharge transactions in
' dgvRecharge. It deletes checked rows, changes their status to Pending or Success, exports the
' rows of expquery to a text, CSV or Excel file, and resets the listing to today's rows or to all
' rows of the current channel. A row counts as checked when column 0 holds True; its autono is
' read from column 1 and its channel from column 6. The handlers pass state through form-level
' fields: the reset handlers rebuild query and expquery, and exporttool_Click leaves the chosen
' path in str and filename and the extension in ext for WriteText and WriteExcel. Most changes end
' by calling ReadFolder to reload the grid.
Imports MySql.Data.MySqlClient
Imports System.IO


Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After a Yes answer, deletes each checked row, opening a new connection for each one. The
    ''' channel is bound as a parameter and autono is put straight into the SQL. An exception ends
    ''' the loop, so rows deleted before it stay deleted, and the message and stack trace are then
    ''' shown.
    ''' </summary>
    Private Sub DeleteRecords()
        Try
            Dim ans As String
            ans = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' The DialogResult is stored as its numeric text and compared with vbYes, which has
            ' the same value, 6, as DialogResult.Yes.
            If ans = vbYes Then
                Dim rowIndex
                For rowIndex = 0 To dgvRecharge.Rows.Count - 1
                    ' An unchecked cell whose Value is Nothing compares as False, so that row is
                    ' skipped.
                    If dgvRecharge(0, rowIndex).Value = True Then
                        no = dgvRecharge(1, rowIndex).Value
                        chnl = dgvRecharge(6, rowIndex).Value
                        Using con As New MySqlConnection(ConStr1)
                            Using cmd As New MySqlCommand("delete from " & Switch & " where channel=@chnl and autono=" & no, con)
                                cmd.Parameters.AddWithValue("@chnl", chnl)
                                con.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                    End If
                Next
                ReadFolder()
            End If

        Catch ex As Exception
            MsgBox(ex.Message + "" + vbCrLf + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' The export type comes from the text after the last dot, lower-cased. For example,
    ''' "report.XLSX" gives "xlsx" and goes to WriteExcel. If the dialog is cancelled, FileName is
    ''' empty and nothing happens. A name with no dot makes LastIndexOf return -1, so the whole path
    ''' is tested and is reported as an invalid type.
    ''' </summary>
    Private Sub exporttool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str
            If str <> "" Then
                Try
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then

                        ' ext is set only on this branch because WriteExcel uses it to pick the
                        ' template with the matching extension.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower
                        WriteExcel()
                        MsgBox("Export Completed")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        WriteText()
                        MsgBox("Export Completed")
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        ' CSV and TXT both go through WriteText, so both files get the same
                        ' comma-separated content.
                        WriteText()
                        MsgBox("Export Completed")
                    Else
                        MsgBox("Invalid File Type", , "Invalid Type")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString + "" + vbCrLf + ex.Message)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message + "" + vbCrLf + ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Writes a fixed header line, then one line per row of expquery, with each field passed
    ''' through CsvField and the fields joined by commas. objArray has indices 0 to 21, which is
    ''' room for the 21 columns the reset queries select; a result with more than 22 columns raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Sub WriteText()
        Dim objArray(21) As String
        Dim objWriter As IO.StreamWriter = Nothing
        Try
            objWriter = New IO.StreamWriter(filename)
            objWriter.WriteLine("MobileNo,Service,Recharge,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,UserName,Source,SendSMS, Smsto,IpAddress,Auth_key")

            Using con As New MySqlConnection(ConStr1)
                Using cmd As New MySqlCommand(expquery, con)
                    con.Open()
                    Using r As MySqlDataReader = cmd.ExecuteReader()
                        While r.Read

                            For i = 0 To r.FieldCount - 1
                                ' A DBNull field's ToString is "", and VB treats "" as equal to
                                ' Nothing, so null and empty fields are both written as "".
                                If r(i).ToString <> Nothing Then
                                    objArray(i) = CStr(r(i))
                                Else
                                    objArray(i) = ""
                                End If
                            Next
                            str = CsvField(objArray(0))
                            For i = 1 To r.FieldCount - 1
                                str = str & "," & CsvField(objArray(i))
                            Next
                            objWriter.WriteLine(str)
                        End While
                    End Using
                End Using
            End Using
            objWriter.Close()
        Finally
            ' Closes the file when an exception is thrown before the normal close; calling Close
            ' again after a normal close has no further effect.
            If objWriter IsNot Nothing Then objWriter.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Copies an Excel template over the chosen file, opens the copy through Excel COM and writes
    ''' one worksheet row per result row, starting at row 2. Row 1 keeps whatever the template
    ''' holds.
    ''' </summary>
    Private Sub WriteExcel()
        Dim excel As New Microsoft.Office.Interop.Excel.Application
        Dim wb1 As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            ' Removes "\bin\debug" without regard to case, so a run from the build folder finds
            ' the template in the project folder. For example, "C:\App\bin\Debug" becomes
            ' "C:\App\Excel\DummyRecharge.xlsx". Any other startup path is used as it is.
            Dim filepath As String = Replace(Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)
            If ext = "xlsx" Then
                filepath = filepath & "\Excel\DummyRecharge.xlsx"
            Else
                filepath = filepath & "\Excel\DummyRecharge.xls"
            End If

            Dim f1 As New IO.FileInfo(filepath)
            ' Passing True overwrites an existing file at the chosen path.
            f1.CopyTo(filename, True)
            wb1 = excel.Workbooks.Open(filename)
            Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = wb1.ActiveSheet
            k = 2
            Using con As New MySqlConnection(ConStr1)
                Using cmd1 As New MySqlCommand(expquery, con)
                    con.Open()
                    ' 14400 seconds is four hours, which allows large exports.
                    cmd1.CommandTimeout = 14400
                    Using dr As MySqlDataReader = cmd1.ExecuteReader()
                        While dr.Read()
                            ' j is the column letter code, starting at 65 ("A"). Each row writes
                            ' fields 0 to 19, so 20 fields go into columns A to T, one COM call
                            ' per cell.
                            j = 65
                            i = 0
                            Do
                                sheet.Range(Chr(j) & k).Value = dr(i)
                                j += 1
                                i += 1
                            Loop While i <= 19
                            k = k + 1
                        End While
                    End Using
                End Using
            End Using
            ' On success, the references are set to Nothing and the GC is run so the COM wrappers
            ' are released and Excel can exit. Because wb1 and excel are then Nothing, the Finally
            ' block does nothing.
            wb1.Save()
            wb1.Close()
            excel.Quit()
            sheet = Nothing
            wb1 = Nothing
            excel = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Finally
            ' On an error, the workbook is closed without saving and Excel is quit.
            If wb1 IsNot Nothing Then wb1.Close(False)
            If excel IsNot Nothing Then excel.Quit()
        End Try
    End Sub

    Private Sub lsvinbox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            ' The Delete key runs the same confirmed delete as the toolbar.
            DeleteRecords()
        End If
    End Sub

    Private Sub serachtool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles serachtool.Click
        ' Acts only when the panel is hidden. It resets the dates to now, clears the filter fields
        ' and puts focus on the from-date box.
        If Panel1.Visible = False Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            cmbsertype.Text = ""
            cmbservice.Text = ""
            cmbUser.Text = ""
            cmbStatus.Text = ""
            txtdtfrom.Focus()
            Panel1.Show()
        End If
    End Sub

    ''' <summary>
    ''' Goes back to the default view: this channel's rows whose CurTime falls on today, newest
    ''' first, limited to LimitCount rows. It then reloads the grid and hides the search panel.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles canceltool.Click
        LoadGridCount()
        ' DATE_FORMAT cuts CurTime down to yyyy-MM-dd, so any time of day matches when that date
        ' text equals today's date formatted the same way.
        query = "select * from " & Switch & " where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") _
            & "' and channel= '" & recharge_info_channel_no & "'  order by autono desc Limit " & LimitCount & ""

        ' The 21 columns are listed in the same order as the header that WriteText writes.
        expquery = "select RechargeMobileNo,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,UserName,SimOrSMS,SendSMS,SMSTo,IpAddress,Auth_key from " & Switch & " where  DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' and Channel = '" & recharge_info_channel_no & "'  order by autono desc Limit " & LimitCount & ""
        ReadFolder()

        Panel1.Hide()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches to every row of the channel, newest first. It first counts those rows to work out
    ''' the page count.
    ''' </summary>
    Private Sub alltool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles alltool.Click
        SrchDate = False
        AllClick = True
        Using con As New MySqlConnection(ConStr1)
            Using cmd As New MySqlCommand("select count(*) from " & Switch & " where Channel = @chnl order by autono desc", con)
                cmd.Parameters.AddWithValue("@chnl", recharge_info_channel_no)
                con.Open()
                totrow = cmd.ExecuteScalar()
            End Using
        End Using
        pgnum = 1
        ' Rounds the page count up. For example, with totrow 45 and LimitCount 20, 45 Mod 20 is 5,
        ' which is above 0, so the pages are Truncate(2.25) + 1 = 3. With totrow 40, the count is
        ' exactly 2.
        If (totrow Mod LimitCount > 0) Then
            totpg = CInt(Math.Truncate(totrow / LimitCount) + 1)
        Else
            totpg = CInt(Math.Truncate(totrow / LimitCount))
        End If
        ' The label shows the first page as LimitCount rows, without regard to totrow.
        count = LimitCount
        If (count > 0) Then
            lblrec.Text = "1 To & " & count

        End If
        query = "select * from " & Switch & " where channel= '" & recharge_info_channel_no & "' order by autono  desc Limit " & LimitCount & ""
        expquery = "select RechargeMobileNo,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,UserName,SimOrSMS,SendSMS,SMSTo,IpAddress,Auth_key from " & Switch & " where Channel = '" & recharge_info_channel_no & "' order by autono  desc Limit " & LimitCount & ""
        ReadFolder()

    End Sub

    Private Sub btnPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPending.Click
        Try
            Dim ans As String = MessageBox.Show("Do you really want to change status to Pending(s)?", "Pending", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = vbYes Then
                operationPending()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Changes only checked rows whose status column (7) is exactly "InProcess", case-sensitive, to
    ''' Pending in rechargetable. Other checked rows are passed over without a message. The grid is
    ''' reloaded afterwards.
    ''' </summary>
    Private Sub operationPending()
        Dim state As String
        Try
            Dim rowIndex
            For rowIndex = 0 To dgvRecharge.Rows.Count - 1
                If dgvRecharge(0, rowIndex).Value = True Then
                    no = dgvRecharge(1, rowIndex).Value
                    chnl = dgvRecharge(6, rowIndex).Value
                    state = dgvRecharge(7, rowIndex).Value
                    If state = "InProcess" Then
                        Using con As New MySqlConnection(ConStr1)
                            Using cmd As New MySqlCommand("update  rechargetable  set status='Pending' where channel=@chnl and autono=" & no, con)
                                cmd.Parameters.AddWithValue("@chnl", chnl)
                                con.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                    End If
                End If
            Next
            ReadFolder()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub btnSuc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuc.Click
        Try
            Dim ans As String = MessageBox.Show("Do you really want to change status to Success(es)?", "Success", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = vbYes Then
                operationSuccess()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works in one of two modes, set by the EnterTxid global setting. When that setting's Vall is
    ''' "True", exactly one checked row may be processed. The TransID of an earlier Success row is
    ''' put into txtTransMain and GbTxidMain is shown so a transaction ID can be entered. Otherwise,
    ''' each checked row with a timeout status is marked Success with smstext 'Manually', and a
    ''' notify row is added for it.
    ''' </summary>
    Private Sub operationSuccess()
        Dim val, state, recmobileno As String
        Dim ent, statusDigit As Integer
        Dim EnterTxid As Object
        Try
            ' If the setting is missing, val stays "False" and the timeout mode is used.
            val = "False"
            Dim gotxidmain As Boolean = False
            Dim EntSelCount As Integer = 0
            If GlobalSettingDict.ContainsKey("EnterTxid") Then
                EnterTxid = GlobalSettingDict("EnterTxid")
                val = EnterTxid.Vall
            End If
            If val = "True" Then
                For ent = 0 To dgvRecharge.Rows.Count - 1
                    If dgvRecharge(0, ent).Value = True Then
                        EntSelCount += 1
                    End If
                Next
                ' Stops before any change when more than one row is checked in EnterTxid mode.
                If EntSelCount > 1 Then
                    MsgBox("You Cannot Select more then One Records...")
                    Return
                End If
            End If

            For ent = 0 To dgvRecharge.Rows.Count - 1
                If dgvRecharge(0, ent).Value = True Then
                    no = dgvRecharge(1, ent).Value
                    chnl = dgvRecharge(6, ent).Value
                    statusDigit = dgvRecharge(5, ent).Value
                    recmobileno = dgvRecharge(19, ent).Value
                    state = dgvRecharge(7, ent).Value
                    ' In EnterTxid mode the row's status is not checked.
                    If val = "True" Then
                        txtTransMain.Text = ""
                        gotxidmain = True
                        Using con As New MySqlConnection(ConStr1)
                            ' Picks the most recent Success row on the same channel with a lower
                            ' autono. For example, if row 120 is checked and rows 118 and 110
                            ' succeeded, 118's TransID is used. If there is no such row, the box
                            ' is left empty.
                            Using cmd As New MySqlCommand("select TransID from rechargetable where channel=@chnl and status='Success' and autono < " & no & " order by autono desc limit 1", con)
                                cmd.Parameters.AddWithValue("@chnl", chnl)
                                con.Open()
                                Using dr As MySqlDataReader = cmd.ExecuteReader()
                                    If dr.Read() Then
                                        txtTransMain.Text = dr("TransID")
                                    Else
                                        txtTransMain.Text = ""
                                    End If
                                End Using
                            End Using
                        End Using
                        GbTxidMain.Show()
                    ElseIf LCase(state) = "timeout" Then
                        Using con As New MySqlConnection(ConStr1)
                            con.Open()
                            Using cmd1 As New MySqlCommand("update  rechargetable  set smstext='Manually',status='Success' where channel=@chnl and autono=" & no, con)
                                cmd1.Parameters.AddWithValue("@chnl", chnl)
                                cmd1.ExecuteNonQuery()
                            End Using
                            Try
                                ' A failed insert, such as a duplicate notify entry, is caught
                                ' here so the status update already done stands and the loop goes
                                ' on to the next row.
                                Using cmd4 As New MySqlCommand("insert into notify values (" & no & ", false, '' )", con)
                                    cmd4.ExecuteNonQuery()
                                End Using
                            Catch ex As Exception
                                ' Inserting at index 0 puts the newest entry first. The separator
                                ' is inserted after the message, so it ends up above it.
                                ErrorLogTab = ErrorLogTab.Insert(0, "" & DateTime.Now & " Error Duplicate Entry in Notify while Operation Success :" & ex.Message & ex.StackTrace & vbNewLine)
                                ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                            End Try

                        End Using
                    End If
                End If

            Next
            ' The grid is reloaded only when no row went through the EnterTxid path, so the row
            ' stays as it was while GbTxidMain is open.
            If gotxidmain = False Then
                ReadFolder()
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then calls operationFailed.
    ''' </summary>
    Private Sub btnFail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFail.Click
        Try
            Dim ans As String = MessageBox.Show("Do you really want to change status to Failed(s)?", "Failed", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = vbYes Then
                operationFailed()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
