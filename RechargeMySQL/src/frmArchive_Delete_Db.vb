' Manages retention settings for five record groups (the CrDr, Cr, Dr, Inbox and Recharge rows of
' archive_data). It also runs a cleanup that either copies old rows into archived_ tables and then
' deletes them, or only deletes them. Load reads each settings row into a pair of radio buttons
' and a days box, and the radios' CheckedChanged handlers keep integer 0/1 fields in step. Save
' writes those fields and the days text back. Backup runs CrDr, Cr, Drr, Inbox and Recharge in
' that order, and Recharge ends by calling Notify, which reuses the AutoNo boundary Recharge
' found; the steps share the com, com1 and dr objects and build up ArchData and DelData for the
' closing messages.
Imports MySql.Data.MySqlClient
Public Class frmArchive_Delete_Db
    ''' <summary>
    ''' Reused for every select, probe, create, insert and update; each statement replaces the
    ''' previous command object.
    ''' </summary>
    Dim com As MySqlCommand
    ''' <summary>
    ''' Holds the delete statements of the backup steps, which are built on frmcon2 while the copies
    ''' are built on frmcon.
    ''' </summary>
    Dim com1 As MySqlCommand
    ''' <summary>
    ''' Shared reader used by Load and by the AutoNo lookup in Recharge; each use closes it before
    ''' the next command is built on the same connection.
    ''' </summary>
    Dim dr As MySqlDataReader
    ''' <summary>
    ''' 0/1 archive choices for the five groups, set only by the CheckedChanged handlers below and
    ''' concatenated into the UPDATE text by btnSave_Click. They start at 0 and become 1 when Load
    ''' checks a radio, so after loading they match the radios.
    ''' </summary>
    Dim CrDrArc, CrArch, DrArch, InbArch, RechArch As Integer
    ''' <summary>
    ''' 0/1 delete choices for the same five groups, kept the same way as the archive fields; Save
    ''' writes them, but the backup steps never read them.
    ''' </summary>
    Dim CrDrDel, CrDel, DrDel, InbDel, RechDel As Integer
    ''' <summary>
    ''' Highest rechargetable AutoNo at or before the recharge cutoff; Recharge sets it and Notify
    ''' uses it as the notify boundary, with 0 meaning none was found.
    ''' </summary>
    Dim AutoNo As Integer
    ''' <summary>
    ''' Set by any step that archives or deletes, so btnBackup_Click knows which summary boxes to
    ''' show.
    ''' </summary>
    Dim ArchFlag, DelFlag As Boolean
    ''' <summary>
    ''' Newline-separated lists of group names shown in those summary boxes; CrDr starts each list
    ''' and the later steps append to it.
    ''' </summary>
    Dim ArchData, DelData As String
    Dim i As Integer

    ''' <summary>
    ''' Runs with the controls disabled, so the settings are read-only until Edit is clicked. Each
    ''' group is read with its own query, and a missing row leaves that group's radios and days box
    ''' at their designer values. Setting Checked raises the CheckedChanged handlers, which is how
    ''' the 0/1 fields get their starting values.
    ''' </summary>
    Private Sub frmArchive_Delete_Db_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableText(False)
        Try
            ' Only the first returned row for each Details key is read; any further rows with the
            ' same key are ignored.
            com = New MySqlCommand("select * from archive_data where Details='CrDr'", frmcon)
            dr = com.ExecuteReader
            If dr.Read Then
                ' Any value other than 1, including 0, unchecks the radio.
                If dr("Archivee") = "1" Then
                    rdbCrDrArchive.Checked = True
                Else
                    rdbCrDrArchive.Checked = False
                End If
                If dr("Deletee") = "1" Then
                    rdbCrDrDelete.Checked = True
                Else
                    rdbCrDrDelete.Checked = False
                End If
                ' Days is shown as text and is only turned into a number when a backup step calls
                ' CInt on it.
                txtCrDr.Text = dr("days").ToString
            End If
            dr.Close()
            com = New MySqlCommand("select * from archive_data where Details='Cr'", frmcon)
            dr = com.ExecuteReader
            If dr.Read Then
                If dr("Archivee") = "1" Then
                    rdbCrArchive.Checked = True
                Else
                    rdbCrArchive.Checked = False
                End If
                If dr("Deletee") = "1" Then
                    rdbCrDelete.Checked = True
                Else
                    rdbCrDelete.Checked = False
                End If
                txtCr.Text = dr("days").ToString
            End If
            dr.Close()
            com = New MySqlCommand("select * from archive_data where Details='Dr'", frmcon)
            dr = com.ExecuteReader
            If dr.Read Then
                If dr("Archivee") = "1" Then
                    rdbDrArchive.Checked = True
                Else
                    rdbDrArchive.Checked = False
                End If
                If dr("Deletee") = "1" Then
                    rdbDrDelete.Checked = True
                Else
                    rdbDrDelete.Checked = False
                End If
                txtDr.Text = dr("days").ToString
            End If
            dr.Close()
            com = New MySqlCommand("select * from archive_data where Details='Inbox'", frmcon)
            dr = com.ExecuteReader
            If dr.Read Then
                If dr("Archivee") = "1" Then
                    rdbInbArchive.Checked = True
                Else
                    rdbInbArchive.Checked = False
                End If
                If dr("Deletee") = "1" Then
                    rdbInbDelete.Checked = True
                Else
                    rdbInbDelete.Checked = False
                End If
                txtInb.Text = dr("days").ToString
            End If
            dr.Close()
            com = New MySqlCommand("select * from archive_data where Details='Recharge'", frmcon)
            dr = com.ExecuteReader
            If dr.Read Then
                If dr("Archivee") = "1" Then
                    rdbRecArchive.Checked = True
                Else
                    rdbRecArchive.Checked = False
                End If
                If dr("Deletee") = "1" Then
                    rdbRecDelete.Checked = True
                Else
                    rdbRecDelete.Checked = False
                End If
                txtRec.Text = dr("days").ToString
            End If
            dr.Close()
        Catch ex As Exception
            ' Closes the reader left open by the failing query so that later commands can run on
            ' the same connection.
            If dr IsNot Nothing AndAlso dr.IsClosed = False Then
                dr.Close()
            End If
            ' A missing archive_data table gets its own message. Any other error shows its text,
            ' and the form keeps whatever was loaded before it.
            If ex.Message.Contains("archive_data' doesn't exist") = True Then
                MsgBox("archive_data Table Doesn't Exist")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Turns all fifteen settings controls on or off together; Load and a successful Save turn them
    ''' off, and Edit turns them on.
    ''' </summary>
    Sub EnableText(ByVal enable As Boolean)
        rdbCrDrArchive.Enabled = enable
        rdbCrArchive.Enabled = enable
        rdbDrArchive.Enabled = enable
        rdbInbArchive.Enabled = enable
        rdbRecArchive.Enabled = enable
        rdbCrDrDelete.Enabled = enable
        rdbCrDelete.Enabled = enable
        rdbDrDelete.Enabled = enable
        rdbInbDelete.Enabled = enable
        rdbRecDelete.Enabled = enable
        txtCrDr.Enabled = enable
        txtCr.Enabled = enable
        txtDr.Enabled = enable
        txtInb.Enabled = enable
        txtRec.Enabled = enable
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EnableText(True)
    End Sub

    ''' <summary>
    ''' Each of the ten CheckedChanged handlers mirrors one radio into its 0/1 field; assigning
    ''' Checked the value it already has raises no further event, so the handler does not loop.
    ''' </summary>
    Private Sub rdbCrDrArchive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCrDrArchive.CheckedChanged
        If rdbCrDrArchive.Checked Then
            rdbCrDrArchive.Checked = True
            CrDrArc = 1
        Else
            rdbCrDrArchive.Checked = False
            CrDrArc = 0
        End If
    End Sub

    Private Sub rdbCrDrDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCrDrDelete.CheckedChanged
        If rdbCrDrDelete.Checked Then
            rdbCrDrDelete.Checked = True
            CrDrDel = 1
        Else
            rdbCrDrDelete.Checked = False
            CrDrDel = 0
        End If
    End Sub

    Private Sub rdbCrArchive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCrArchive.CheckedChanged
        If rdbCrArchive.Checked Then
            rdbCrArchive.Checked = True
            CrArch = 1
        Else
            rdbCrArchive.Checked = False
            CrArch = 0
        End If
    End Sub

    Private Sub rdbCrDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCrDelete.CheckedChanged
        If rdbCrDelete.Checked Then
            rdbCrDelete.Checked = True
            CrDel = 1
        Else
            rdbCrDelete.Checked = False
            CrDel = 0
        End If
    End Sub

    Private Sub rdbDrArchive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDrArchive.CheckedChanged
        If rdbDrArchive.Checked Then
            rdbDrArchive.Checked = True
            DrArch = 1
        Else
            rdbDrArchive.Checked = False
            DrArch = 0
        End If
    End Sub

    Private Sub rdbDrDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDrDelete.CheckedChanged
        If rdbDrDelete.Checked Then
            rdbDrDelete.Checked = True
            DrDel = 1
        Else
            rdbDrDelete.Checked = False
            DrDel = 0
        End If
    End Sub

    Private Sub rdbInbArchive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbInbArchive.CheckedChanged
        If rdbInbArchive.Checked Then
            rdbInbArchive.Checked = True
            InbArch = 1
        Else
            rdbInbArchive.Checked = False
            InbArch = 0
        End If
    End Sub

    Private Sub rdbInbDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbInbDelete.CheckedChanged
        If rdbInbDelete.Checked Then
            rdbInbDelete.Checked = True
            InbDel = 1
        Else
            rdbInbDelete.Checked = False
            InbDel = 0
        End If
    End Sub

    Private Sub rdbRecArchive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbRecArchive.CheckedChanged
        If rdbRecArchive.Checked Then
            rdbRecArchive.Checked = True
            RechArch = 1
        Else
            rdbRecArchive.Checked = False
            RechArch = 0
        End If
    End Sub

    Private Sub rdbRecDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbRecDelete.CheckedChanged
        If rdbRecDelete.Checked Then
            rdbRecDelete.Checked = True
            RechDel = 1
        Else
            rdbRecDelete.Checked = False
            RechDel = 0
        End If
    End Sub

    ''' <summary>
    ''' Writes the five groups one UPDATE at a time on frmcon, with the 0/1 fields placed in the SQL
    ''' text and the days box text passed as a parameter. If one update throws, the earlier ones
    ''' stay written and the later ones don't run.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            com = New MySqlCommand("update archive_data set Archivee=" & CrDrArc & ",Deletee=" & CrDrDel & ",Days=@days where details='CrDr'", frmcon)
            com.Parameters.AddWithValue("@days", txtCrDr.Text)
            com.ExecuteNonQuery()
            com = New MySqlCommand("update archive_data set Archivee=" & CrArch & ",Deletee=" & CrDel & ",Days=@days where details='Cr'", frmcon)
            com.Parameters.AddWithValue("@days", txtCr.Text)
            com.ExecuteNonQuery()
            com = New MySqlCommand("update archive_data set Archivee=" & DrArch & ",Deletee=" & DrDel & ",Days=@days where details='Dr'", frmcon)
            com.Parameters.AddWithValue("@days", txtDr.Text)
            com.ExecuteNonQuery()
            com = New MySqlCommand("update archive_data set Archivee=" & InbArch & ",Deletee=" & InbDel & ",Days=@days where details='Inbox'", frmcon)
            com.Parameters.AddWithValue("@days", txtInb.Text)
            com.ExecuteNonQuery()
            com = New MySqlCommand("update archive_data set Archivee=" & RechArch & ",Deletee=" & RechDel & ",Days=@days where details='Recharge'", frmcon)
            com.Parameters.AddWithValue("@days", txtRec.Text)
            com.ExecuteNonQuery()
            MsgBox("Record Saved")
            ' Locking only after all five updates succeed leaves the form editable when Save
            ' fails, so the user can correct the values and save again.
            EnableText(False)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs every step synchronously on the UI thread with the four buttons disabled. It then
    ''' re-enables them whatever the steps reported, since each step catches and shows its own
    ''' errors.
    ''' </summary>
    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Dim result = MessageBox.Show("Really want to do this Backup?", "Backup", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' MessageBox.Show returns a DialogResult; DialogResult.Yes and MsgBoxResult.Yes share the
        ' value 6, so this comparison matches a Yes click.
        If result = MsgBoxResult.Yes Then
            ' Disabling Close, Edit and Save keeps the form from being closed or its settings
            ' changed while the steps run.
            btnBackup.Enabled = False
            btnEdit.Enabled = False
            btnSave.Enabled = False
            btnClose.Enabled = False
            ' Reset so that the summary reflects this run only.
            ArchFlag = False
            DelFlag = False
            ArchData = ""
            DelData = ""
            System.Threading.Thread.Sleep(1000)
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            ' Progress trace: CrDr sets 20, then Cr, Drr and Inbox add 20 each to reach 80;
            ' Recharge adds 10 and Notify adds the last 10 for 100. An early Exit Sub in Recharge
            ' skips Notify, and one in Notify skips its own increment; either way the bar stops at
            ' 90.
            CrDr()
            Cr()
            Drr()
            Inbox()
            Recharge()
            ' Both messages can appear, because each group takes the archive path or the delete
            ' path on its own.
            If ArchFlag = True Then
                MsgBox("Data Archived and Deleted From " & ArchData & "")
            End If
            If DelFlag = True Then
                MsgBox("Data Deleted From " & DelData & "")
            End If
            btnBackup.Enabled = True
            btnEdit.Enabled = True
            btnSave.Enabled = True
            btnClose.Enabled = True
            ProgressBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Archives or deletes crdrdetail rows older than the txtCrDr days. Only the archive radio
    ''' decides the path: checked copies the rows and then deletes them, unchecked only deletes.
    ''' Errors are shown and swallowed so the remaining steps still run.
    ''' </summary>
    Private Sub CrDr()
        Try
            ' Assigned rather than added, because CrDr is the first step of a backup.
            ProgressBar1.Value = 20
            If rdbCrDrArchive.Checked = True Then
                ArchFlag = True
                ' Assigned, not appended, since CrDr starts the list. The flag and name are set
                ' before any SQL runs, so the list names this group even when a later statement
                ' here fails.
                ArchData = vbNewLine & "CrDrDetails" & vbNewLine
                'create CrDrdetail If not exists
                Try
                    ' Any error from this probe, not only a missing table, leads to the CREATE
                    ' below. CREATE ... LIKE copies the source's column definitions and indexes,
                    ' so the archive gets the same keys as crdrdetail; if CREATE itself fails, the
                    ' outer Catch reports it and the step ends.
                    com = New MySqlCommand("SELECT 1 FROM archived_crdrdetail LIMIT 1", frmcon)
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    com = New MySqlCommand("CREATE TABLE archived_crdrdetail LIKE crdrdetail", frmcon)
                    com.ExecuteNonQuery()
                End Try
                ' The server clock is read once so the copy and the delete share one cutoff;
                ' separate NOW() calls could fall on different days around midnight and give
                ' different DATE(...) results.
                Dim runNow As DateTime = ServerNow()
                'Insert In CrDrArchive
                Try
                    ' Cutoff example: with a server time of 14:30 on day D and days = 30, DATE_ADD
                    ' gives 14:30 on D-30 and DATE truncates that to the midnight starting D-30.
                    ' Rows created at or before that midnight are selected, and later rows on D-30
                    ' stay. INSERT IGNORE skips rows whose key already exists in the archive
                    ' instead of failing, so a rerun after a partial run copies only the rest.
                    com = New MySqlCommand("INSERT IGNORE INTO archived_crdrdetail(AutoNo,UserName,PaymentType,CreditType,Amount,CrName,DrName,CrOBal,CrCBal,DrObal,DrCBal,Source,IpAddress,CreatedDate,Auth_Key) SELECT AutoNo,UserName,PaymentType,CreditType,Amount,CrName,DrName,CrOBal,CrCBal,DrObal,DrCBal,Source,IpAddress,CreatedDate,Auth_Key FROM crdrdetail WHERE CreatedDate <= DATE(DATE_ADD(@now,INTERVAL -@days DAY))", frmcon)
                    com.Parameters.AddWithValue("@now", runNow)
                    ' CInt throws on an empty or non-numeric box; the error lands in the Catch
                    ' below and stops the step before anything is deleted. A value of 0 puts the
                    ' cutoff at the start of today, and a negative value moves it into the future.
                    com.Parameters.AddWithValue("@days", CInt(txtCrDr.Text))
                    com.CommandTimeout = 14400
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While CrDrArchive." & ex.Message & ex.StackTrace)
                    ' Leaving here skips the delete, so rows are not removed from crdrdetail
                    ' unless the copy succeeded.
                    Exit Sub
                End Try
                'Delete from CrDr
                Try
                    ' Uses the same @now and @days as the insert, so its WHERE matches the same
                    ' cutoff. A failure here is only reported, and the copied rows then exist in
                    ' both tables.
                    com1 = New MySqlCommand("delete from crdrdetail where CreatedDate <= DATE(DATE_ADD(@now,INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@now", runNow)
                    com1.Parameters.AddWithValue("@days", CInt(txtCrDr.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While CrDrDeleting 1." & ex.Message & ex.StackTrace)
                End Try
            Else
                DelFlag = True
                DelData = vbNewLine & "CrDrDetail" & vbNewLine
                'Delete from CrDr
                Try
                    ' Delete-only path: it uses the server's NOW() inside the statement with the
                    ' same DATE(...) cutoff as above. An invalid days value throws inside this
                    ' Try, so it is reported and the backup moves on to Cr.
                    com1 = New MySqlCommand("delete from crdrdetail where CreatedDate <= DATE(DATE_ADD(NOW(),INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@days", CInt(txtCrDr.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While CrDrDeleting." & ex.Message & ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            ' Catches what the inner blocks don't, such as a CREATE TABLE that fails after the
            ' probe.
            MsgBox("Error While CrDrArchive Main." & ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same copy-then-delete or delete-only pattern as CrDr, here for creditdetail with the txtCr
    ''' days, appending to the lists that CrDr started.
    ''' </summary>
    Private Sub Cr()
        Try
            ProgressBar1.Value = ProgressBar1.Value + 20
            If rdbCrArchive.Checked = True Then
                ArchFlag = True
                ArchData = ArchData & "CreditDetails" & vbNewLine
                'create Creditdetail If not exists
                Try
                    com = New MySqlCommand("SELECT 1 FROM archived_creditdetail LIMIT 1", frmcon)
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    com = New MySqlCommand("CREATE TABLE archived_creditdetail LIKE creditdetail", frmcon)
                    com.ExecuteNonQuery()
                End Try
                Dim runNow As DateTime = ServerNow()
                'Insert In CrArchive
                Try
                    com = New MySqlCommand("INSERT IGNORE INTO archived_creditdetail(AutoNo,UserName,PaymentType,CreditType,DebitFromUser,Amount,CurrentBalance,Remark,RechargeId,CreatedByUser,CreatedDate) SELECT AutoNo,UserName,PaymentType,CreditType,DebitFromUser,Amount,CurrentBalance,Remark,RechargeId,CreatedByUser,CreatedDate FROM creditdetail WHERE CreatedDate <= DATE(DATE_ADD(@now,INTERVAL -@days DAY))", frmcon)
                    com.Parameters.AddWithValue("@now", runNow)
                    com.Parameters.AddWithValue("@days", CInt(txtCr.Text))
                    com.CommandTimeout = 14400
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While CrArchive." & ex.Message & ex.StackTrace)
                    Exit Sub
                End Try
                'Delete from Cr
                Try
                    com1 = New MySqlCommand("delete from creditdetail where CreatedDate <= DATE(DATE_ADD(@now,INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@now", runNow)
                    com1.Parameters.AddWithValue("@days", CInt(txtCr.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While CrDeleting 1." & ex.Message & ex.StackTrace)
                End Try
            Else
                DelFlag = True
                DelData = DelData & "CreditDetails" & vbNewLine
                'Delete from Cr
                Try
                    com1 = New MySqlCommand("delete from creditdetail where CreatedDate <= DATE(DATE_ADD(NOW(),INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@days", CInt(txtCr.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While CrDeleting." & ex.Message & ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While CrArchive Main." & ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for debitdetail with the txtDr days.
    ''' </summary>
    Private Sub Drr()
        Try
            ProgressBar1.Value = ProgressBar1.Value + 20
            If rdbDrArchive.Checked = True Then
                ArchFlag = True
                ArchData = ArchData & "DebitDetails" & vbNewLine
                'create Debitdetail If not exists
                Try
                    com = New MySqlCommand("SELECT 1 FROM archived_debitdetail LIMIT 1", frmcon)
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    com = New MySqlCommand("CREATE TABLE archived_debitdetail LIKE debitdetail", frmcon)
                    com.ExecuteNonQuery()
                End Try
                Dim runNow As DateTime = ServerNow()
                'Insert In DrArchive
                Try
                    com = New MySqlCommand("INSERT IGNORE INTO archived_debitdetail(AutoNo,UserName,PaymentType,DebitType,CreditToUser,Amount,CurrentBalance,Remark,RechargeId,CreatedByUser,CreatedDate) SELECT AutoNo,UserName,PaymentType,DebitType,CreditToUser,Amount,CurrentBalance,Remark,RechargeId,CreatedByUser,CreatedDate FROM debitdetail WHERE CreatedDate <= DATE(DATE_ADD(@now,INTERVAL -@days DAY))", frmcon)
                    com.Parameters.AddWithValue("@now", runNow)
                    com.Parameters.AddWithValue("@days", CInt(txtDr.Text))
                    com.CommandTimeout = 14400
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While DrArchive." & ex.Message & ex.StackTrace)
                    Exit Sub
                End Try
                'Delete from Dr
                Try
                    com1 = New MySqlCommand("delete from debitdetail where CreatedDate <= DATE(DATE_ADD(@now,INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@now", runNow)
                    com1.Parameters.AddWithValue("@days", CInt(txtDr.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While DrDeleting 1." & ex.Message & ex.StackTrace)
                End Try
            Else
                DelFlag = True
                DelData = DelData & "DebitDetail" & vbNewLine
                'Delete from Dr
                Try
                    com1 = New MySqlCommand("delete from debitdetail where CreatedDate <= DATE(DATE_ADD(NOW(),INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@days", CInt(txtDr.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While DrDeleting." & ex.Message & ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While DrArchive Main." & ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the received table with the txtInb days.
    ''' </summary>
    Private Sub Inbox()
        Try
            ProgressBar1.Value = ProgressBar1.Value + 20
            If rdbInbArchive.Checked = True Then
                ArchFlag = True
                ArchData = ArchData & "Inbox" & vbNewLine
                'create Inboxdetail If not exists
                Try
                    com = New MySqlCommand("SELECT 1 FROM archived_received LIMIT 1", frmcon)
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    com = New MySqlCommand("CREATE TABLE archived_received LIKE received", frmcon)
                    com.ExecuteNonQuery()
                End Try
                Dim runNow As DateTime = ServerNow()
                'Insert In InboxArchive
                Try
                    ' Here the cutoff is compared with CreatedDtTime, the date column used for
                    ' received in both the copy and the deletes.
                    com = New MySqlCommand("INSERT IGNORE INTO archived_received(AutoNo,MobileNo,Message,CreatedDtTime,Channel,ReadMsg) SELECT AutoNo,MobileNo,Message,CreatedDtTime,Channel,ReadMsg FROM received WHERE CreatedDtTime <= DATE(DATE_ADD(@now,INTERVAL -@days DAY))", frmcon)
                    com.Parameters.AddWithValue("@now", runNow)
                    com.Parameters.AddWithValue("@days", CInt(txtInb.Text))
                    com.CommandTimeout = 14400
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While InboxArchive." & ex.Message & ex.StackTrace)
                    Exit Sub
                End Try
                'Delete from Inbox
                Try
                    com1 = New MySqlCommand("delete from received where CreatedDtTime <= DATE(DATE_ADD(@now,INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@now", runNow)
                    com1.Parameters.AddWithValue("@days", CInt(txtInb.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While InboxDeleting 1." & ex.Message & ex.StackTrace)
                End Try
            Else
                DelFlag = True
                DelData = DelData & "Inbox" & vbNewLine
                'Delete from Inbox
                Try
                    com1 = New MySqlCommand("delete from received where CreatedDtTime <= DATE(DATE_ADD(NOW(),INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@days", CInt(txtInb.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While InboxDeleting." & ex.Message & ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While InboxArchive Main." & ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the notify boundary first, then archives or deletes rechargetable rows by curtime with
    ''' the txtRec days, and finally hands over to Notify unless it exited early.
    ''' </summary>
    Private Sub Recharge()
        Try
            ProgressBar1.Value = ProgressBar1.Value + 10
            Try
                ' Reset so that a value from an earlier run can't reach Notify when no rows
                ' qualify.
                AutoNo = 0
                ' MAX over the rows at or before the cutoff gives the highest AutoNo among them.
                ' This query runs on frmcon1 and uses NOW() directly, before runNow is read below.
                ' With no qualifying rows, MAX returns NULL, the field's ToString is empty, and
                ' AutoNo stays 0.
                com = New MySqlCommand("select max(AutoNo) as Auto from rechargetable where curtime <= DATE(DATE_ADD(NOW(),INTERVAL -@days DAY)) ", frmcon1)
                com.Parameters.AddWithValue("@days", CInt(txtRec.Text))
                com.CommandTimeout = 14400
                dr = com.ExecuteReader
                If dr.Read Then
                    If dr("Auto").ToString <> "" Then
                        AutoNo = dr("Auto")
                    End If
                End If
                dr.Close()
            Catch ex As Exception
                ' The reader may be Nothing or already closed; any error while closing it is
                ' ignored so that the error shown is the original one.
                Try
                    If dr.IsClosed = False Then
                        dr.Close()
                    End If
                Catch ex1 As Exception

                End Try
                MsgBox("Error While Fetching Recharge Autono ." & ex.Message & ex.StackTrace)
                ' Exiting here also skips Notify, so notify rows are left alone when the boundary
                ' could not be read.
                Exit Sub
            End Try
            If rdbRecArchive.Checked = True Then
                ArchFlag = True
                ArchData = ArchData & "Recharge" & vbNewLine
                'create RechargeTable If not exists
                Try
                    com = New MySqlCommand("SELECT 1 FROM archived_rechargetable LIMIT 1", frmcon)
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    com = New MySqlCommand("CREATE TABLE archived_rechargetable LIKE rechargetable", frmcon)
                    com.ExecuteNonQuery()
                End Try
                ' Read after the AutoNo lookup, so this cutoff can differ from the one the lookup
                ' used if the day changes in between.
                Dim runNow As DateTime = ServerNow()
                'Insert In RechargeArchive
                Try
                    com = New MySqlCommand("INSERT IGNORE INTO archived_rechargetable(AutoNo,SimOrSMS,SendSMS,SMSTo,Service,SerType,Amount,Channel,STATUS,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,ProcessTime,SimTransID,TransID,ClientTransID,SMSText,SMSFrom,CURTIME,Username,RechargeMobileno,ReProcess_Count,Source,IpAddress,Auth_Key) SELECT AutoNo,SimOrSMS,SendSMS,SMSTo,Service,SerType,Amount,Channel,STATUS,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,ProcessTime,SimTransID,TransID,ClientTransID,SMSText,SMSFrom,CURTIME,Username,RechargeMobileno,ReProcess_Count,Source,IpAddress,Auth_Key FROM rechargetable WHERE CURTIME <= DATE(DATE_ADD(@now,INTERVAL -@days DAY))", frmcon)
                    com.Parameters.AddWithValue("@now", runNow)
                    com.Parameters.AddWithValue("@days", CInt(txtRec.Text))
                    com.CommandTimeout = 14400
                    com.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While RechargeArchive." & ex.Message & ex.StackTrace)
                    ' Skips both the delete and Notify, leaving recharge and notify rows in place.
                    Exit Sub
                End Try
                'Delete from Recharge
                Try
                    com1 = New MySqlCommand("delete from rechargetable where curtime <= DATE(DATE_ADD(@now,INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@now", runNow)
                    com1.Parameters.AddWithValue("@days", CInt(txtRec.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While RechargeDeleting 1." & ex.Message & ex.StackTrace)
                End Try
            Else
                DelFlag = True
                DelData = DelData & "Recharge" & vbNewLine
                'Delete from Recharge
                Try
                    com1 = New MySqlCommand("delete from rechargetable where curtime <= DATE(DATE_ADD(NOW(),INTERVAL -@days DAY)) ", frmcon2)
                    com1.Parameters.AddWithValue("@days", CInt(txtRec.Text))
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While RechargeDeleting." & ex.Message & ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            ' Reports errors the inner blocks don't catch, such as a CREATE TABLE that fails after
            ' the probe.
            MsgBox("Error While RechargeArchive Main." & ex.Message & ex.StackTrace)
        End Try
        ' Notify is called outside the outer Try, so it still runs when deleting recharge rows
        ' raised an error. Only an Exit Sub above stops it.
        Notify()
    End Sub

    ''' <summary>
    ''' Applies the recharge archive choice to notify, selecting rows by AutoNo up to the boundary
    ''' from Recharge rather than by date. It is called only from Recharge, after the boundary
    ''' lookup has succeeded.
    ''' </summary>
    Private Sub Notify()
        Try
            If rdbRecArchive.Checked = True Then
                'If AutoNo is nothing means either recharge table is empty or days is not enaugh
                If AutoNo <> 0 Then
                    ArchFlag = True
                    ArchData = ArchData & "Notify" & vbNewLine
                    'create Notify If not exists
                    Try
                        com = New MySqlCommand("SELECT 1 FROM archived_notify LIMIT 1", frmcon)
                        com.ExecuteNonQuery()
                    Catch ex As Exception
                        com = New MySqlCommand("CREATE TABLE archived_notify LIKE notify", frmcon)
                        com.ExecuteNonQuery()
                    End Try
                    'Insert In NotifyArchive
                    Try
                        ' AutoNo is an Integer field, so it is concatenated into the SQL as
                        ' digits; INSERT IGNORE skips notify rows that were archived before.
                        com = New MySqlCommand("INSERT IGNORE INTO archived_notify(AutoNo,ReadMsg,Response) SELECT AutoNo,ReadMsg,Response FROM notify WHERE AutoNo<= " & AutoNo & "", frmcon)
                        com.CommandTimeout = 14400
                        com.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Error While NotifyArchive." & ex.Message & ex.StackTrace)
                        ' Stops before the delete and also before the progress increment at the
                        ' end.
                        Exit Sub
                    End Try
                    'Delete from Notify
                    Try
                        ' Runs on frmcon2 with the same boundary as the copy.
                        com1 = New MySqlCommand("delete from Notify where autono <=" & AutoNo & " ", frmcon2)
                        com1.CommandTimeout = 14400
                        com1.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Error While NotifyDeleting 1." & ex.Message & ex.StackTrace)
                    End Try
                End If
            Else
                ' The delete-only path runs whatever AutoNo is; when it is 0, the condition autono
                ' <= 0 matches only rows with autono of 0 or below.
                DelFlag = True
                DelData = DelData & "Notify" & vbNewLine
                'Delete from Notify
                Try
                    com1 = New MySqlCommand("delete from Notify where autono <=" & AutoNo & " ", frmcon2)
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While NotifyDeleting." & ex.Message & ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While NotifyArchive Main." & ex.Message & ex.StackTrace)
        End Try
        ' The final 10 that brings the bar from Recharge's 90 to 100.
        ProgressBar1.Value = ProgressBar1.Value + 10
    End Sub

    ''' <summary>
    ''' Reads the current time from the MySQL server on frmcon, so the cutoffs follow the server
    ''' clock, the same clock used by the NOW() calls inside the delete-only statements.
    ''' </summary>
    Private Function ServerNow() As DateTime
        Using c As New MySqlCommand("SELECT NOW()", frmcon)
            Return Convert.ToDateTime(c.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Only hides Panel1; nothing in this form makes it visible again.
    ''' </summary>
    Private Sub btnPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPanel.Click
        Panel1.Visible = False
    End Sub
End Class
