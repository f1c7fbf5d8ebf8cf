' Edits and applies the purge settings for archived data. Each of five categories (CrDr, Cr, Dr,
' Inbox, Recharge) has an archive_delete row with a delete flag and a day count. Load copies each
' row into a checkbox and textbox pair, Edit unlocks the pairs and Save writes them back. Delete
' runs the purge steps in a fixed order on frmcon2, each removing archived rows older than its day
' count when its box is checked, and the recharge step ends by clearing archived_Notify rows up to
' the highest recharge AutoNo it found. The steps share DelFlag, DelData, AutoNo and the progress
' bar.
Imports System.Threading
Imports MySql.Data.MySqlClient
Public Class frmDelete_Archive
    ''' <summary>
    ''' com serves the settings reads and updates and the recharge AutoNo lookup, while com1 is used
    ''' only for the delete statements on frmcon2.
    ''' </summary>
    Dim com, com1 As MySqlCommand
    Dim dr As MySqlDataReader
    ''' <summary>
    ''' Set by each purge step whose box is checked and read by btnDelete_Click to build the closing
    ''' summary.
    ''' </summary>
    Dim DelFlag As Boolean
    Dim DelData As String
    ''' <summary>
    ''' Highest recharge AutoNo at or before the cutoff, set by Recharge and read by Notify; 0 means
    ''' no row matched or the lookup was skipped.
    ''' </summary>
    Dim AutoNo As Integer
    ''' <summary>
    ''' Each category is read on its own, so a missing row leaves its checkbox and textbox at their
    ''' designer defaults, and a Deletee value other than "1" unchecks the box.
    ''' </summary>
    Private Sub frmDelete_Archive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableText(False)
        Try
            com = New MySqlCommand("select * from archive_delete where Details='CrDr'", frmcon)
            dr = com.ExecuteReader()
            If dr.Read = True Then
                If dr.Item("Deletee") = "1" Then
                    chkCrDr.Checked = True
                Else
                    chkCrDr.Checked = False
                End If
                txtCrDr.Text = (dr.Item("days")).ToString
            End If
            dr.Close()

            com = New MySqlCommand("select * from archive_delete where Details='Cr'", frmcon)
            dr = com.ExecuteReader()
            If dr.Read = True Then
                If dr.Item("Deletee") = "1" Then
                    chkCr.Checked = True
                Else
                    chkCr.Checked = False
                End If
                txtCr.Text = (dr.Item("days")).ToString
            End If
            dr.Close()

            com = New MySqlCommand("select * from archive_delete where Details='Dr'", frmcon)
            dr = com.ExecuteReader()
            If dr.Read = True Then
                If dr.Item("Deletee") = "1" Then
                    chkDr.Checked = True
                Else
                    chkDr.Checked = False
                End If
                txtDr.Text = (dr.Item("days")).ToString
            End If
            dr.Close()

            com = New MySqlCommand("select * from archive_delete where Details='Inbox'", frmcon)
            dr = com.ExecuteReader()
            If dr.Read = True Then
                If dr.Item("Deletee") = "1" Then
                    chkInb.Checked = True
                Else
                    chkInb.Checked = False
                End If
                txtInb.Text = (dr.Item("days")).ToString
            End If
            dr.Close()

            com = New MySqlCommand("select * from archive_delete where Details='Recharge'", frmcon)
            dr = com.ExecuteReader()
            If dr.Read = True Then
                If dr.Item("Deletee") = "1" Then
                    chkRech.Checked = True
                Else
                    chkRech.Checked = False
                End If
                txtRec.Text = (dr.Item("days")).ToString
            End If
            dr.Close()
        Catch ex As Exception
            Try
                ' The reader may still be open if the error came mid-read, and the connection
                ' accepts only one open reader, so it is closed before anything else uses frmcon.
                If dr IsNot Nothing AndAlso dr.IsClosed = False Then
                    dr.Close()
                End If
            Catch ex1 As Exception

            End Try
            ' A missing archive_delete table gets its own message. Any other error stops loading
            ' and is shown, and the remaining categories keep their defaults.
            If ex.Message.Contains("archive_delete' doesn't exist") = True Then
                MsgBox("archive_delete Table Doesn't Exist")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Toggles all ten inputs together: Load and a successful Save lock them, Edit unlocks them.
    ''' </summary>
    Sub EnableText(ByVal enable As Boolean)
        chkCrDr.Enabled = enable
        chkCr.Enabled = enable
        chkDr.Enabled = enable
        chkInb.Enabled = enable
        chkRech.Enabled = enable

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
    ''' Writes all five rows from the current checkbox and textbox state.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim crdr As Integer
            Dim cr As Integer
            ' This local Integer hides the class-level reader field inside this method.
            Dim dr As Integer
            Dim inb As Integer
            Dim rec As Integer
            If chkCrDr.Checked = True Then
                crdr = 1
            Else
                crdr = 0
            End If
            If chkCr.Checked = True Then
                cr = 1
            Else
                cr = 0
            End If
            If chkDr.Checked = True Then
                dr = 1
            Else
                dr = 0
            End If
            If chkInb.Checked = True Then
                inb = 1
            Else
                inb = 0
            End If
            If chkRech.Checked = True Then
                rec = 1
            Else
                rec = 0
            End If
            ' The flag is concatenated as a literal 0 or 1, while the day text goes in as a
            ' parameter for MySQL to convert. Each update runs on its own, so an error stops the
            ' remaining ones after earlier ones have already executed, and the inputs stay
            ' unlocked.
            com = New MySqlCommand("update archive_delete set Deletee=" & crdr & ",Days=@Days where details='CrDr'", frmcon)
            com.Parameters.AddWithValue("@Days", txtCrDr.Text)
            com.ExecuteNonQuery()
            com = New MySqlCommand("update archive_delete set Deletee=" & cr & ",Days=@Days where details='Cr'", frmcon)
            com.Parameters.AddWithValue("@Days", txtCr.Text)
            com.ExecuteNonQuery()
            com = New MySqlCommand("update archive_delete set Deletee=" & dr & ",Days=@Days where details='Dr'", frmcon)
            com.Parameters.AddWithValue("@Days", txtDr.Text)
            com.ExecuteNonQuery()
            com = New MySqlCommand("update archive_delete set Deletee=" & inb & ",Days=@Days where details='Inbox'", frmcon)
            com.Parameters.AddWithValue("@Days", txtInb.Text)
            com.ExecuteNonQuery()
            com = New MySqlCommand("update archive_delete set Deletee=" & rec & ",Days=@Days where details='Recharge'", frmcon)
            com.Parameters.AddWithValue("@Days", txtRec.Text)
            com.ExecuteNonQuery()
            MsgBox("Record Saved")
            ' Inputs are locked only after all five updates succeed.
            EnableText(False)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim result = MessageBox.Show("Really want to Delete Data from Archived Data?", "Archived Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = vbYes Then
            ' Buttons stay disabled while the purge runs and are re-enabled afterwards, since
            ' every step catches its own errors and control always returns here.
            btnDelete.Enabled = False
            btnEdit.Enabled = False
            btnSave.Enabled = False
            btnClose.Enabled = False
            ' Reset so the summary lists only the categories touched in this run.
            DelFlag = False
            DelData = ""
            Thread.Sleep(1000)
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            ' Order matters: CrDr assigns DelData instead of appending, so it must come first, and
            ' Recharge must run last because it calls Notify.
            CrDr()
            Cr()
            Drr()
            Inbox()
            Recharge()
            ' DelFlag is true when any category box was checked. A category is listed once its box
            ' is checked, before its delete runs. Recharge is the exception: it is listed only
            ' after its AutoNo lookup succeeds.
            If DelFlag = True Then
                MsgBox("Data Deleted From " + DelData + "")
            End If
            btnDelete.Enabled = True
            btnEdit.Enabled = True
            btnSave.Enabled = True
            btnClose.Enabled = True
            ProgressBar1.Visible = False
        End If
    End Sub
    Private Sub CrDr()
        Try
            ' Sets an absolute 20 to restart the bar. The later steps add 20, 20, 20, 10 and then
            ' Notify's 10, reaching 100 when every step completes.
            ProgressBar1.Value = 20
            If chkCrDr.Checked = True Then
                DelFlag = True
                ' The leading newline puts the category list below the message text in the final
                ' MsgBox.
                DelData = vbNewLine + "CrDrDetail" + vbNewLine
                Try
                    ' For a day count of 30 the cutoff is DATE(NOW() minus 30 days), the date part
                    ' only, and rows with CreatedDate at or before it are removed. Non-numeric
                    ' text makes CInt throw here, so the inner Catch reports it and the later
                    ' steps still run.
                    com1 = New MySqlCommand("delete from archived_crdrdetail where " &
                                              "CreatedDate <= DATE(DATE_ADD(NOW(),INTERVAL -" & CInt(txtCrDr.Text) & " DAY)) ", frmcon2)
                    ' 14400 seconds (four hours) allows for long deletes on large archive tables.
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While CrDrDeleting." + ex.Message + ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While CrDrDeleting Main." + ex.Message + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as CrDr, for the credit archive, using the Cr day count.
    ''' </summary>
    Private Sub Cr()
        Try
            ProgressBar1.Value = ProgressBar1.Value + 20
            If chkCr.Checked = True Then
                DelFlag = True
                DelData += "CreditDetails" + vbNewLine
                Try
                    com1 = New MySqlCommand("delete from archived_creditdetail where " &
                                              "CreatedDate <= DATE(DATE_ADD(NOW(),INTERVAL -" & CInt(txtCr.Text) & " DAY)) ", frmcon2)
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While CrDeleting." + ex.Message + ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While CrDeleting Main." + ex.Message + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as CrDr, for the debit archive, using the Dr day count.
    ''' </summary>
    Private Sub Drr()
        Try
            ProgressBar1.Value = ProgressBar1.Value + 20
            If chkDr.Checked = True Then
                DelFlag = True
                DelData += "DebitDetail" + vbNewLine
                Try
                    com1 = New MySqlCommand("delete from archived_debitdetail where " &
                                              "CreatedDate <= DATE(DATE_ADD(NOW(),INTERVAL -" & CInt(txtDr.Text) & " DAY)) ", frmcon2)
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While DrDeleting." + ex.Message + ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While DrDeleting Main." + ex.Message + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern, but the received-messages archive is filtered on CreatedDtTime.
    ''' </summary>
    Private Sub Inbox()
        Try
            ProgressBar1.Value = ProgressBar1.Value + 20
            If chkInb.Checked = True Then
                DelFlag = True
                DelData += "Inbox" + vbNewLine
                Try
                    com1 = New MySqlCommand("delete from archived_received where " &
                                              "CreatedDtTime <= DATE(DATE_ADD(NOW(),INTERVAL -" & CInt(txtInb.Text) & " DAY)) ", frmcon2)
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While InboxDeleting." + ex.Message + ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While InboxDeleting Main." + ex.Message + ex.StackTrace)
        End Try
    End Sub
    Private Sub Recharge()
        Try
            ProgressBar1.Value = ProgressBar1.Value + 10
            If chkRech.Checked = True Then
                Try
                    ' Cleared first so a value from an earlier run can't reach Notify.
                    AutoNo = 0
                    ' The maximum is read before the delete, because the matching rows are gone
                    ' afterwards. For example, if the rows at or before the cutoff have AutoNo 5,
                    ' 9 and 12, AutoNo becomes 12.
                    com = New MySqlCommand("select max(AutoNo) as Auto from archived_rechargetable where curtime <= " &
                                           "DATE(DATE_ADD(NOW(),INTERVAL -" & CInt(txtRec.Text) & " DAY)) ", frmcon1)
                    com.CommandTimeout = 14400
                    dr = com.ExecuteReader()
                    If dr.Read = True Then
                        ' With no matching rows MAX returns NULL, which gives an empty string, so
                        ' AutoNo stays 0.
                        If (dr.Item("Auto")).ToString <> "" Then
                            AutoNo = CInt(dr.Item("Auto"))
                        End If
                    End If
                    dr.Close()
                Catch ex As Exception
                    Try
                        If dr.IsClosed = False Then
                            dr.Close()
                        End If
                    Catch ex1 As Exception

                    End Try
                    MsgBox("Error While Fetching Recharge Autono ." + ex.Message + ex.StackTrace)
                    ' Leaving here skips the recharge delete, the DelFlag update and the Notify
                    ' call, so the bar stops at 90.
                    Exit Sub
                End Try
                DelFlag = True
                DelData += "Recharge" + vbNewLine
                Try
                    ' Uses the same day count as the lookup, on the delete connection.
                    com1 = New MySqlCommand("delete from archived_rechargetable where " &
                                              "curtime <= DATE(DATE_ADD(NOW(),INTERVAL -" & CInt(txtRec.Text) & " DAY)) ", frmcon2)
                    com1.CommandTimeout = 14400
                    com1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error While RechargeDeleting." + ex.Message + ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error While RechargeDeleting Main." + ex.Message + ex.StackTrace)
        End Try
        ' Called even when the box is unchecked or the delete failed. Notify checks the box and
        ' AutoNo itself.
        Notify()
    End Sub
    ''' <summary>
    ''' Removes archived_Notify rows numbered up to the recharge AutoNo found. For example, AutoNo
    ''' 12 deletes autono 1 through 12. It runs even if the recharge delete raised an error.
    ''' </summary>
    Private Sub Notify()
        Try
            If chkRech.Checked = True Then
                If AutoNo <> 0 Then
                    DelFlag = True
                    DelData += "Notify" + vbNewLine
                    Try
                        com1 = New MySqlCommand("delete from archived_Notify where autono <=" & AutoNo & " ", frmcon2)
                        com1.CommandTimeout = 14400
                        com1.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Error While NotifyDeleting." + ex.Message + ex.StackTrace)
                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox("Error While NotifyDeleting Main." + ex.Message + ex.StackTrace)
        End Try
        ' Outside the Try, so the last 10 percent is added whether or not anything was deleted.
        ProgressBar1.Value = ProgressBar1.Value + 10
    End Sub
End Class
