Imports MySql.Data
Imports MySql.Data.MySqlClient
''' <summary>
''' Form that empties or trims the recharge, notify, credit, debit, credit-debit and inbox tables.
''' btnDelete_Click runs one helper per checked box, and each helper picks one of three modes from
''' the form's state: truncate the archived_ table (chkAllArchived), truncate the live table
''' (chkAll), or delete live rows dated on or before txtdate. The helpers report back only through
''' the class fields below, which btnDelete_Click reads once all of them have run and then resets.
''' </summary>
Public Class frmDeleteData
    ''' <summary>
    ''' Summary text built after a date-based delete, one line per table whose count is non-zero;
    ''' cleared at the end of every click.
    ''' </summary>
    Private MsgStatus As String
    ''' <summary>
    ''' Highest rechargetable AutoNo on or before the chosen date. Recharge sets it before deleting,
    ''' and Notify reuses it, so it must be reset to 0 between clicks or Notify would use a stale
    ''' bound.
    ''' </summary>
    Dim AutoNo As Integer
    ''' <summary>
    ''' Row counts taken by the count(*) query just before each date-based delete. Truncate paths
    ''' never set them, so they stay 0 in the chkAll and chkAllArchived modes.
    ''' </summary>
    Dim RchCnt As Integer
    Dim InbCnt As Integer
    Dim CrCnt As Integer
    Dim DrCnt As Integer
    Dim CrDrCnt As Integer
    Dim NotiCnt As Integer

    ''' <summary>
    ''' Set by any helper that actually ran a truncate or delete; the summary is shown only when it
    ''' is True.
    ''' </summary>
    Dim flag As Boolean
    ''' <summary>
    ''' Set by a helper when the date mode was chosen but txtdate is empty. It is checked once after
    ''' all helpers, so the prompt appears a single time however many tables were checked.
    ''' </summary>
    Dim ChkDate As Boolean

    ''' <summary>
    ''' txtdate is filled only from the picker here, so an empty txtdate means no date was picked;
    ''' chkAll and chkAllArchived clear it again.
    ''' </summary>
    Private Sub dp1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dp1.CloseUp
        txtdate.Text = dp1.Text
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' chkAll is not part of this test; it only changes what the helpers do for the boxes that
        ' are checked.
        If chkAllArchived.Checked = True Or chkInbox.Checked = True Or chkRchgre.Checked = True Or ChkNotify.Checked = True Or chkCredit.Checked = True Or chkDebit.Checked = True Or chkCrDrDetail.Checked = True Then
            Dim MsgResult As String = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            flag = False
            If MsgResult = MsgBoxResult.Yes Then
                ' Recharge must run before Notify. It records AutoNo before it deletes the
                ' rechargetable rows, so Notify can still bound its delete after those rows are
                ' gone; if Notify ran first it would have to look that bound up itself.
                If chkRchgre.Checked = True Then
                    Call Recharge()
                End If
                If ChkNotify.Checked = True Then
                    Call Notify()
                End If
                If chkCredit.Checked = True Then
                    Call Credit()
                End If
                If chkDebit.Checked = True Then
                    Call Debit()
                End If
                If chkInbox.Checked = True Then
                    Call Inbox()
                End If
                If chkCrDrDetail.Checked = True Then
                    Call CrDr()
                End If
                If ChkDate = True Then
                    MsgBox("Please Select Date to Delete Records.")
                End If
                ' Nothing is reported if every helper stopped early, for example for a missing
                ' date or no matching recharge rows.
                If flag = True Then
                    ' This first line assigns rather than appends, so the summary always starts
                    ' fresh. Only non-zero counts add a line, so if every count is 0 the message
                    ' box shows empty text.
                    If RchCnt <> 0 Then
                        MsgStatus = RchCnt & " records deleted from Rechargetable." & vbCrLf
                    End If
                    If NotiCnt <> 0 Then
                        MsgStatus = MsgStatus & NotiCnt & " records deleted from Notifytable." & vbCrLf
                    End If
                    If CrCnt <> 0 Then
                        MsgStatus = MsgStatus & CrCnt & " records deleted from Credittable." & vbCrLf
                    End If
                    If DrCnt <> 0 Then
                        MsgStatus = MsgStatus & DrCnt & " records deleted from Debittable." & vbCrLf
                    End If
                    If CrDrCnt <> 0 Then
                        MsgStatus = MsgStatus & CrDrCnt & " records deleted from CreditDebittable." & vbCrLf
                    End If
                    If InbCnt <> 0 Then
                        MsgStatus = MsgStatus & InbCnt & " records deleted from Inboxtable." & vbCrLf
                    End If

                    ' Truncate modes leave every count at 0, so a fixed message replaces the
                    ' per-table summary.
                    If chkAll.Checked = True Then
                        MsgBox("Records Deleted")
                    Else
                        If chkAllArchived.Checked Then
                            MsgBox("Archived Records Deleted")
                        Else
                            MsgBox(MsgStatus)
                        End If

                    End If
                End If
            End If
        Else
            If ChkNotify.Checked = True And chkAll.Checked = True Then
                Dim MsgResult As String = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If MsgResult = MsgBoxResult.Yes Then
                    If ChkNotify.Checked = True Then
                        Dim Cmd As New MySqlCommand("truncate table Notify", frmcon1)
                        Cmd.CommandTimeout = 14400
                        Cmd.ExecuteNonQuery()
                        MsgBox("Records Deleted")
                    End If
                End If
            End If

        End If
        ' Every box, the date, the counts and AutoNo are cleared so the next click starts from
        ' nothing. Clearing chkAll also fires its CheckedChanged handler, which re-enables the
        ' date controls and chkAllArchived.
        chkRchgre.Checked = False
        ChkNotify.Checked = False
        chkInbox.Checked = False
        chkAll.Checked = False
        chkAllArchived.Checked = False
        chkCredit.Checked = False
        chkDebit.Checked = False
        chkCrDrDetail.Checked = False
        txtdate.Text = ""
        RchCnt = 0
        InbCnt = 0
        CrCnt = 0
        DrCnt = 0
        CrDrCnt = 0
        NotiCnt = 0
        AutoNo = 0
        MsgStatus = ""
        ChkDate = False
    End Sub

    ''' <summary>
    ''' Notify rows carry no date here, so they are removed by AutoNo instead: every row up to the
    ''' highest rechargetable AutoNo with CurTime on or before the chosen date.
    ''' </summary>
    Sub Notify()


        If chkAllArchived.Checked Then
            Dim Cmd As New MySqlCommand("truncate table archived_Notify", frmcon1)
            Cmd.CommandTimeout = 14400
            Cmd.ExecuteNonQuery()
            flag = True
        Else
            If chkAll.Checked = True Then
                Dim Cmd As New MySqlCommand("truncate table Notify", frmcon1)
                Cmd.CommandTimeout = 14400
                Cmd.ExecuteNonQuery()
                flag = True
            Else
                If txtdate.Text <> "" Then
                    Dim Dr As MySqlDataReader
                    ' AutoNo is non-zero only when Recharge already ran in this click; otherwise
                    ' it is looked up here from rechargetable.
                    If AutoNo = 0 Then
                        Dim CmdA As New MySqlCommand("select max(AutoNo) as Auto from rechargetable where CurTime<= @Date ", frmcon1)
                        CmdA.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                        CmdA.CommandTimeout = 14400
                        Dr = CmdA.ExecuteReader
                        If Dr.Read Then
                            ' MAX over no matching rows gives NULL, which reads back as an empty
                            ' string, so AutoNo stays 0 and the else branch below reports that
                            ' there is no data.
                            If ((Dr("Auto")).ToString <> "") Then
                                AutoNo = Dr("Auto")
                            End If
                        End If
                        Dr.Close()
                    End If
                    If AutoNo <> 0 Then
                        ' The count is taken before the delete so the summary can report it; both
                        ' statements use the same AutoNo bound.
                        Dim Cmd As New MySqlCommand("select count(*) as cntt from Notify where AutoNo<=@AutoNo", frmcon1)
                        Cmd.Parameters.AddWithValue("@AutoNo", AutoNo)
                        Cmd.CommandTimeout = 14400
                        Dr = Cmd.ExecuteReader
                        If Dr.Read Then
                            NotiCnt = Dr("cntt")
                        End If
                        Dr.Close()

                        Dim Cmd1 As New MySqlCommand("delete from Notify where AutoNo<=@AutoNo", frmcon1)
                        Cmd1.Parameters.AddWithValue("@AutoNo", AutoNo)
                        Cmd1.CommandTimeout = 14400
                        Cmd1.ExecuteNonQuery()
                        flag = True
                    Else
                        MsgBox("No Data to delete on Selected Date")
                    End If
                Else
                    ChkDate = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Date mode counts the matching rows, then deletes them only if MAX(AutoNo) finds at least
    ''' one. It also leaves AutoNo set for Notify.
    ''' </summary>
    Sub Recharge()
        If chkAllArchived.Checked Then
            Dim Cmd As New MySqlCommand("truncate table archived_rechargetable ", frmcon1)
            Cmd.CommandTimeout = 14400
            Cmd.ExecuteNonQuery()
            flag = True
        Else
            If chkAll.Checked = True Then
                Dim Cmd As New MySqlCommand("truncate table rechargetable ", frmcon1)
                Cmd.CommandTimeout = 14400
                Cmd.ExecuteNonQuery()
                flag = True
            Else
                If txtdate.Text <> "" Then
                    Dim Dr As MySqlDataReader
                    Dim Cmd As New MySqlCommand("select count(*) as cntt from rechargetable where CurTime<=@Date ", frmcon1)
                    ' Convert.ToDateTime throws on text it cannot parse, and nothing here catches
                    ' it. The date is sent as a day-only string, so any time of day in CurTime is
                    ' not part of the bound.
                    Cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd.CommandTimeout = 14400
                    Dr = Cmd.ExecuteReader
                    If Dr.Read Then
                        RchCnt = Dr("cntt")
                    End If
                    Dr.Close()

                    Dim Cmd1 As New MySqlCommand("select max(AutoNo) as Auto from rechargetable where CurTime<= @Date ", frmcon1)
                    Cmd1.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd1.CommandTimeout = 14400
                    Dr = Cmd1.ExecuteReader
                    If Dr.Read Then
                        If ((Dr("Auto")).ToString <> "") Then
                            ' Set before the delete below, because once those rows are gone the
                            ' same MAX query would return NULL for Notify.
                            AutoNo = Dr("Auto")
                            ' This runs on frmcon2 because the reader from Cmd1 is still open on
                            ' frmcon1 until the Close below, and a MySQL connection with an open
                            ' reader cannot run another command.
                            Dim Cmdd As New MySqlCommand("delete from rechargetable where CurTime<=@Date ", frmcon2)
                            Cmdd.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                            Cmdd.CommandTimeout = 14400
                            Cmdd.ExecuteNonQuery()
                            flag = True
                        Else
                            MsgBox("No Data to delete on Selected Date")

                        End If
                    End If
                    Dr.Close()
                Else
                    ChkDate = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Credit, Debit, Inbox and CrDr share one pattern: truncate the archived_ table, truncate the
    ''' live table, or count and then delete rows whose date column is on or before txtdate. Unlike
    ''' Recharge, they run the delete and set flag even when no rows match; the count then stays 0
    ''' and adds nothing to the summary.
    ''' </summary>
    Sub Credit()

        If chkAllArchived.Checked Then
            Dim Cmd As New MySqlCommand("truncate table archived_CreditDetail", frmcon1)
            Cmd.CommandTimeout = 14400
            Cmd.ExecuteNonQuery()
            flag = True
        Else
            If chkAll.Checked = True Then
                Dim Cmd As New MySqlCommand("truncate table CreditDetail ", frmcon1)
                Cmd.CommandTimeout = 14400
                Cmd.ExecuteNonQuery()
                flag = True
            Else
                If txtdate.Text <> "" Then
                    Dim Dr As MySqlDataReader
                    ' CreditDetail is filtered on CreatedDate rather than the CurTime column used
                    ' for rechargetable.
                    Dim Cmd As New MySqlCommand("select count(*) as cntt from CreditDetail where CreatedDate<=@Date ", frmcon1)
                    Cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd.CommandTimeout = 14400
                    Dr = Cmd.ExecuteReader
                    If Dr.Read Then
                        CrCnt = Dr("cntt")
                    End If
                    Dr.Close()

                    Dim Cmd1 As New MySqlCommand("delete from CreditDetail where CreatedDate<=@Date ", frmcon1)
                    Cmd1.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd1.CommandTimeout = 14400
                    Cmd1.ExecuteNonQuery()
                    flag = True
                Else
                    ' The missing date is reported later by btnDelete_Click through ChkDate, not
                    ' here.
                    ChkDate = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same three-mode pattern as Credit, against DebitDetail and its CreatedDate column; DrCnt
    ''' holds the count for the summary.
    ''' </summary>
    Sub Debit()

        If chkAllArchived.Checked Then
            Dim Cmd As New MySqlCommand("truncate table archived_DebitDetail", frmcon1)
            Cmd.CommandTimeout = 14400
            Cmd.ExecuteNonQuery()
            flag = True
        Else
            If chkAll.Checked = True Then
                Dim Cmd As New MySqlCommand("truncate table DebitDetail ", frmcon1)
                Cmd.CommandTimeout = 14400
                Cmd.ExecuteNonQuery()
                flag = True
            Else
                If txtdate.Text <> "" Then
                    Dim Dr As MySqlDataReader
                    ' The count and the delete use the same date bound, so DrCnt is the number of
                    ' rows the delete is expected to remove.
                    Dim Cmd As New MySqlCommand("select count(*) as cntt from DebitDetail where CreatedDate<=@Date ", frmcon1)
                    Cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd.CommandTimeout = 14400
                    Dr = Cmd.ExecuteReader
                    If Dr.Read Then
                        DrCnt = Dr("cntt")
                    End If
                    Dr.Close()

                    Dim Cmd1 As New MySqlCommand("delete from DebitDetail where CreatedDate<=@Date ", frmcon1)
                    Cmd1.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd1.CommandTimeout = 14400
                    Cmd1.ExecuteNonQuery()
                    flag = True
                Else
                    ChkDate = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same three-mode pattern, against Received and archived_Received; the date column here is
    ''' CreatedDtTime.
    ''' </summary>
    Sub Inbox()

        If chkAllArchived.Checked Then
            Dim Cmd As New MySqlCommand("truncate table archived_Received", frmcon1)
            Cmd.CommandTimeout = 14400
            Cmd.ExecuteNonQuery()
            flag = True
        Else
            If chkAll.Checked = True Then
                Dim Cmd As New MySqlCommand("truncate table Received ", frmcon1)
                Cmd.CommandTimeout = 14400
                Cmd.ExecuteNonQuery()
                flag = True
            Else
                If txtdate.Text <> "" Then
                    Dim Dr As MySqlDataReader
                    ' InbCnt feeds the Inboxtable line of the summary.
                    Dim Cmd As New MySqlCommand("select count(*) as cntt from Received where CreatedDtTime<=@Date ", frmcon1)
                    Cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd.CommandTimeout = 14400
                    Dr = Cmd.ExecuteReader
                    If Dr.Read Then
                        InbCnt = Dr("cntt")
                    End If
                    Dr.Close()

                    Dim Cmd1 As New MySqlCommand("delete from Received where CreatedDtTime<=@Date ", frmcon1)
                    Cmd1.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd1.CommandTimeout = 14400
                    Cmd1.ExecuteNonQuery()
                    flag = True
                Else
                    ChkDate = True
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same three-mode pattern, against CrDrDetail and archived_CrDrDetail; CrDrCnt feeds the
    ''' CreditDebittable summary line.
    ''' </summary>
    Sub CrDr()

        If chkAllArchived.Checked Then
            Dim Cmd As New MySqlCommand("truncate table archived_CrDrDetail", frmcon1)
            Cmd.CommandTimeout = 14400
            Cmd.ExecuteNonQuery()
            flag = True
        Else
            If chkAll.Checked = True Then
                Dim Cmd As New MySqlCommand("truncate table CrDrDetail ", frmcon1)
                Cmd.CommandTimeout = 14400
                Cmd.ExecuteNonQuery()
                flag = True
            Else
                If txtdate.Text <> "" Then
                    Dim Dr As MySqlDataReader
                    ' Counted before the delete so the summary can still report the number after
                    ' the rows are gone.
                    Dim Cmd As New MySqlCommand("select count(*) as cntt from CrDrDetail where CreatedDate<=@Date ", frmcon1)
                    Cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd.CommandTimeout = 14400
                    Dr = Cmd.ExecuteReader
                    If Dr.Read Then
                        CrDrCnt = Dr("cntt")
                    End If
                    Dr.Close()

                    Dim Cmd1 As New MySqlCommand("delete from CrDrDetail where CreatedDate<=@Date ", frmcon1)
                    Cmd1.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtdate.Text).ToString("yyyy-MM-dd"))
                    Cmd1.CommandTimeout = 14400
                    Cmd1.ExecuteNonQuery()
                    flag = True
                Else
                    ChkDate = True
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' btnDelete starts disabled and is enabled only by btnEnter_Click, so no deletion can run
    ''' until the password panel has been passed.
    ''' </summary>
    Private Sub frmDeleteData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim PwdChangeFlag = Application.CommonAppDataRegistry.GetValue("PasswordChange")
        ' Panellbl is shown only when the registry value reads exactly "False".
        If PwdChangeFlag = "False" Then
            Panellbl.Visible = True
        Else
            Panellbl.Visible = False
        End If
        Panel3.Visible = True
        lblWrong.Text = ""
        txtPword.Text = ""
        btnDelete.Enabled = False

        ' The shared fields are reset here as well as after each click, so the first click starts
        ' from zero.
        flag = False
        ChkDate = False
        txtdate.Text = ""
        dp1.Value = Now
        RchCnt = 0
        InbCnt = 0
        CrCnt = 0
        DrCnt = 0
        CrDrCnt = 0
        NotiCnt = 0
        AutoNo = 0

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of the two "all" boxes clears and disables the other while it is checked, so from the
    ''' UI at most one is ever checked. Checking either one also empties and locks the date, because
    ''' both modes ignore it.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        chkAllArchived.Checked = False

        If chkAll.Checked = True Then
            txtdate.Text = ""
            txtdate.Enabled = False
            dp1.Enabled = False
            chkAllArchived.Enabled = False
        Else
            chkAllArchived.Enabled = True
            txtdate.Enabled = True
            dp1.Enabled = True
        End If
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        ' The entered text is compared with the value stored under "MasterPword"; on a match
        ' Panel3 is hidden and deletion is unlocked for the rest of the form's life.
        Dim AdminPass As String = Application.CommonAppDataRegistry.GetValue("MasterPword")
        If (AdminPass = txtPword.Text) Then
            btnDelete.Enabled = True
            Panellbl.Visible = False
            Panel3.Visible = False
        Else
            lblWrong.Text = "Wrong Password"
        End If

    End Sub


    ''' <summary>
    ''' Mirror of chkAll_CheckedChanged. Setting chkAll.Checked to False here fires that handler
    ''' only when chkAll was actually checked.
    ''' </summary>
    Private Sub chkAllArchived_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllArchived.CheckedChanged
        chkAll.Checked = False
        If chkAllArchived.Checked = True Then
            txtdate.Text = ""
            txtdate.Enabled = False
            dp1.Enabled = False
            chkAll.Enabled = False
        Else
            chkAll.Enabled = True
            txtdate.Enabled = True
            dp1.Enabled = True
        End If
    End Sub
End Class
