' Loads the transaction-update form. On load it counts today's rows for the current channel in the
' chosen table, then works out the page count and the first-page range label. It then builds the
' first-page query, fills the grid from it, and fills the service, user and status filter lists.
' The shared fields Switch, query, LimitCount and TotRow tie these steps together, so Switch must
' be set before the count and query are built, and query must be set before ReadFolder runs.
' FillService and FillUser each open their own connection and reader, which nested Using blocks
' dispose.
Imports MySql.Data.MySqlClient
Partial Public Class frmUpdateTran
    Inherits System.Windows.Forms.Form

    Private Sub FillService()
        ' Clearing first keeps repeated calls from duplicating entries; "---All---" sits at index
        ' 0, ahead of the distinct services, which come back sorted.
        cmbservice.Items.Clear()
        cmbservice.Items.Add("---All---")
        Using con As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("select distinct(service) from rechargetable order by service", con)
                con.Open()
                Using dr As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
                    Do While dr.Read
                        cmbservice.Items.Add(dr("service"))
                    Loop
                End Using
            End Using
        End Using
    End Sub
    Private Sub FillUser()
        ' Same pattern as FillService: the "---All---" entry comes first, then user names from
        ' UserInfo in sorted order.
        cmbUser.Items.Clear()
        cmbUser.Items.Add("---All---")
        Using con As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("select Uname from UserInfo order by Uname", con)
                con.Open()
                Using dr As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
                    Do While dr.Read
                        cmbUser.Items.Add(dr("Uname"))
                    Loop
                End Using
            End Using
        End Using
    End Sub
    Private Sub FillStatus()
        Try
            ' The status values are fixed, and unlike the other lists no "All" entry is added
            ' here.
            cmbStatus.Items.Clear()
            cmbStatus.Items.Add("Pending")
            cmbStatus.Items.Add("Success")
            cmbStatus.Items.Add("Timeout")
            cmbStatus.Items.Add("Discarded")
            cmbStatus.Items.Add("Failed")
        Catch ex As Exception
        End Try
    End Sub
    Public Sub LoadGridCount()
        ' Clears the date-search flag so the paging state set below describes today's unfiltered
        ' view.
        SrchDate = False
        Using con As New MySql.Data.MySqlClient.MySqlConnection(ConStr1)
            ' Counts only rows whose CurTime falls on today's date for the current channel; the
            ' channel is bound as a parameter while the table name comes from Switch, so Switch
            ' must already hold a table name.
            Using cmd As New MySqlCommand("select count(*) from " & Switch & " where DATE_FORMAT(curtime, '%Y-%m-%d') ='" & Now.ToString("yyyy-MM-dd") & "' and Channel = @Channel order by autono desc", con)
                cmd.Parameters.AddWithValue("@Channel", recharge_info_channel_no)
                con.Open()
                totrow = CInt(cmd.ExecuteScalar())
            End Using
        End Using

        pgnum = 1
        ' Rounds the page count up: with 45 rows and LimitCount 20, 45 Mod 20 is 5, so totpg is
        ' Fix(2.25)+1 = 3; with 40 rows the remainder is 0 and totpg is 2.
        If TotRow Mod LimitCount > 0 Then
            totpg = CInt(Fix(TotRow / LimitCount) + 1)
        Else
            totpg = CInt(Fix(TotRow / LimitCount))
        End If
        count = LimitCount
        ' The label shows the first page's range, capped at the total: 45 rows with a limit of 20
        ' shows "1 To 20", 7 rows shows "1 To 7", and no rows shows "0 To 0".
        If count > 0 Then lblrec.Text = If(TotRow > 0, "1 To " & Math.Min(count, TotRow), "0 To 0")
    End Sub
    Private Sub frmRecharge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SwitchFlag = False
        ' Switch must be set before LoadGridCount and the queries below, since each one
        ' concatenates it as the table name.
        Switch = "rechargetable"


        LoadGridCount()
        ' Uses the same date and channel filter as the count, limited to LimitCount rows newest
        ' first, so the grid shows only page one; ReadFolder runs whatever query holds.
        query = "select * from " & Switch & " where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Now.ToString("yyyy-MM-dd") & "' and Channel = '" & recharge_info_channel_no & "'  order by autono desc Limit " & LimitCount
        ' Keeps an explicit column list under the same filter and limit as query.
        expquery = "select RechargeMobileNo,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,UserName,SimOrSMS,SendSMS,SMSTo,IpAddress,Auth_Key from " & Switch & " where  DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Now.ToString("yyyy-MM-dd") & "' and Channel = '" & recharge_info_channel_no & "'  order by autono desc Limit " & LimitCount

        AddSelectAllCheckBox(dgvRecharge)

        ReadFolder()

        Panel1.Hide()

        FillService()
        FillUser()
        FillStatus()
    End Sub

    Private Sub ReadFolder()
        ' Total counts the rows actually read and drives the record label, separately from TotRow
        ' set by LoadGridCount.
        Total = 0

        Try

            first = True
            ' Rows are cleared before reading so each call replaces the grid contents rather than
            ' appending to them.
            dgvRecharge.Rows.Clear()

            Using con As New MySql.Data.MySqlClient.MySqlConnection(constr)
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand(query, con)
                    cmd.CommandTimeout = 14400
                    con.Open()
                    Using dr As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            j = dgvRecharge.Rows.Add()
                            ' Columns 1 to 26 take fixed reader fields by name; column 0 is not
                            ' written here, and a missing field name raises an exception that the
                            ' handler below catches.
                            dgvRecharge.Item(1, j).Value = dr("AutoNo")
                            dgvRecharge.Item(2, j).Value = dr("RechargeMobileNo")
                            dgvRecharge.Item(3, j).Value = dr("Service")
                            dgvRecharge.Item(4, j).Value = dr("SerType")
                            dgvRecharge.Item(5, j).Value = dr("Amount")
                            dgvRecharge.Item(6, j).Value = dr("Channel")
                            dgvRecharge.Item(7, j).Value = dr("Status")
                            dgvRecharge.Item(8, j).Value = dr("ChannelBalance")
                            dgvRecharge.Item(9, j).Value = dr("SimBalance")
                            dgvRecharge.Item(10, j).Value = dr("RequestDuration")
                            dgvRecharge.Item(11, j).Value = dr("ResponseDuration")
                            dgvRecharge.Item(12, j).Value = dr("ProcessTime")
                            dgvRecharge.Item(13, j).Value = dr("SimTransID")
                            dgvRecharge.Item(14, j).Value = dr("TransID")
                            dgvRecharge.Item(15, j).Value = dr("ClientTransID")
                            dgvRecharge.Item(16, j).Value = dr("SMSText")
                            dgvRecharge.Item(17, j).Value = dr("SMSFrom")
                            dgvRecharge.Item(18, j).Value = dr("CurTime")
                            dgvRecharge.Item(19, j).Value = dr("UserName")
                            dgvRecharge.Item(20, j).Value = dr("SimOrSMS")
                            dgvRecharge.Item(21, j).Value = dr("SendSMS")
                            dgvRecharge.Item(22, j).Value = dr("SMSTo")
                            dgvRecharge.Item(23, j).Value = dr("Reprocess_Count")
                            dgvRecharge.Item(24, j).Value = dr("Source")
                            dgvRecharge.Item(25, j).Value = dr("IpAddress")
                            dgvRecharge.Item(26, j).Value = dr("Auth_Key")


                            ' Only InProcess and Timeout rows get colored; every other status
                            ' keeps the grid's default style.
                            If dr("Status") = "InProcess" Then
                                dgvRecharge.Rows(j).DefaultCellStyle.BackColor = Color.DarkOrange
                                dgvRecharge.Rows(j).DefaultCellStyle.ForeColor = Color.White
                            ElseIf dr("Status") = "Timeout" Then
                                dgvRecharge.Rows(j).DefaultCellStyle.BackColor = Color.DeepSkyBlue
                                dgvRecharge.Rows(j).DefaultCellStyle.ForeColor = Color.White
                            End If

                            Total += 1

                        Loop
                    End Using
                End Using
            End Using
            lblRecords.Text = Total & " Record(s)"

        Catch ex As Exception
            ' On failure, rows already added stay in the grid and the record label keeps its
            ' previous text.
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try


    End Sub

    Private Sub deletetool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletetool.Click
        DeleteRecords()
    End Sub


End Class
