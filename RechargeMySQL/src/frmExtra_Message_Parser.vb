' Maintains the extra_message_parser table, whose rows are keyed by channel number and service and
' carry two text values, through a grid plus an add/edit/save/delete/cancel editor. Loading fills
' the service list from GlobalService, builds the channel list and shows every row in the grid.
' The form is always in one of two modes: browsing, where a grid click copies a row into the
' editors, or editing, started by Add or Edit and ended by Save or Cancel. The shared field
' context tells Save whether to insert or update. After a save or delete, the channel number and
' lowercased service are passed to ObjFunction or used to remove an entry from
' Extra_Msg_Parser_Dictionary.
Imports MySql.Data

Public Class frmExtra_Message_Parser
    ''' <summary>
    ''' Holds "Add" or "Edit"; Save treats any value other than "Add" as an update.
    ''' </summary>
    Dim context As String
    ''' <summary>
    ''' Set to True by checkAlready when a duplicate exists. Nothing inside checkAlready resets it,
    ''' so the caller must clear it first.
    ''' </summary>
    Dim flag As Boolean
    Private Sub FillService()
        Try
            cmbsimapp.Items.Clear()
            Dim cmd As New MySqlClient.MySqlCommand("select distinct(service) from GlobalService order by service", frmcon13)
            Dim dr As MySqlClient.MySqlDataReader
            dr = cmd.ExecuteReader
            ' The "---All---" entry goes in before the database services, so it is always the
            ' first item.
            cmbsimapp.Items.Add("---All---")
            While dr.Read
                cmbsimapp.Items.Add(dr("service"))
            End While
            dr.Close()
        Catch ex As Exception
            MsgBox("Error in Loading Service " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub ChannelLoad()
        Try
            cmbChannel.Items.Clear()
            Dim i As Integer
            ' With Limit = 4 this yields Channel1 through Channel4. Later code recovers the number
            ' by stripping "Channel".
            For i = 1 To Limit
                cmbChannel.Items.Add("Channel" & i)
            Next
            cmbChannel.SelectedItem = "---Select---"

        Catch ex As Exception
            MsgBox("Error in Loading Channel " & ex.Message & ex.StackTrace)
        End Try
    End Sub


    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            Dim da As MySqlClient.MySqlDataAdapter = Nothing
            If da Is Nothing Then
                ' The adapter opens frmcon for Fill if it is closed and closes it again afterward.
                da = New MySqlClient.MySqlDataAdapter("Select * from extra_message_parser order by channelid", frmcon)
            End If
            da.Fill(dt)
            ' A table with 12 rows shows "12 Records".
            lblcount.Text = dt.Rows.Count & " Records"
            dgsms.DataSource = dt
            da.Dispose()
            da = Nothing
        Catch ex As Exception
            MsgBox("Error in  ShowGrid : " & ex.Message)
        End Try
    End Sub

    Private Sub frmExtra_Message_Parser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillService()
            ChannelLoad()
            EnableButton(True)
            EnableText(False)
            ShowGrid()
        Catch ex As Exception
            MsgBox("Error " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
    End Sub

    ''' <summary>
    ''' Save and Cancel are always the opposite of Add, Edit and Delete, so exactly one group is
    ''' usable at a time. dgsms_Click relies on this to detect browsing mode.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable

    End Sub

    Public Sub ClearText()
        cmbChannel.Text = ""
        cmbsimapp.Text = ""
        txtRr2Stv.Clear()
        txtStv2Rr.Clear()
    End Sub

    Sub EnableText(ByVal enable As Boolean)
        cmbChannel.Enabled = enable
        cmbsimapp.Enabled = enable
        txtRr2Stv.Enabled = enable
        txtStv2Rr.Enabled = enable
    End Sub

    Sub checkAlready()

        ' A row counts as a duplicate when both service and channel number match; "Channel3" is
        ' sent as "3".
        Dim cmd As New MySqlClient.MySqlCommand("select * from extra_message_parser where Service=@Service and Channelid=@ChannelId ", frmcon1)
        cmd.Parameters.AddWithValue("@Service", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@ChannelId", cmbChannel.Text.Replace("Channel", ""))
        Dim dr As MySqlClient.MySqlDataReader
        dr = cmd.ExecuteReader
        If dr.Read Then
            flag = True
            ' The caller checks flag rather than a return value, so this message is the only
            ' feedback before Save exits.
            MsgBox("Record Already Exist.", MsgBoxStyle.OkOnly, "Exist")
        End If
        dr.Close()
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        ' Edit requires a channel, which is normally filled by clicking a grid row in browsing
        ' mode.
        If Not cmbChannel.Text = "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            ' The update matches rows on channel and service, so both stay locked while
            ' editing. Otherwise the update would match a different row.
            cmbChannel.Enabled = False
            cmbsimapp.Enabled = False
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            ' With no service text, both the insert and the update are skipped, but the steps
            ' after this block still run.
            If Not cmbsimapp.Text = "" Then
                If context = "Add" Then
                    ' flag is cleared here because checkAlready only ever sets it to True.
                    flag = False
                    checkAlready()
                    If flag = False Then
                        ' The insert has no column list, so the table's columns must be in this
                        ' order: channel, service, then the two text values. The grid reads
                        ' columns by the same positions.
                        Dim cmdsave As New MySqlClient.MySqlCommand("insert into extra_message_parser values (" & _
                                                            "@ChannelId," & _
                                                            "@Service," & _
                                                            "@RrToStv," & _
                                                            "@StvToRr) ", frmcon1)
                        cmdsave.Parameters.AddWithValue("@ChannelId", cmbChannel.Text.Replace("Channel", ""))
                        cmdsave.Parameters.AddWithValue("@Service", cmbsimapp.Text)
                        cmdsave.Parameters.AddWithValue("@RrToStv", txtRr2Stv.Text)
                        cmdsave.Parameters.AddWithValue("@StvToRr", txtStv2Rr.Text)
                        cmdsave.ExecuteNonQuery()
                        MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                    Else
                        Exit Sub
                    End If

                Else
                    Dim cmdsave As New MySqlClient.MySqlCommand("update extra_message_parser set " & _
                                                                "Rr_To_Stv=@RrToStv," & _
                                                                "Stv_To_Rr=@StvToRr " & _
                                                                "where ChannelId=@ChannelId and Service=@Service", frmcon1)
                    ' Only the first text value is trimmed on update; the insert stores both
                    ' values as typed.
                    cmdsave.Parameters.AddWithValue("@RrToStv", txtRr2Stv.Text.Trim)
                    cmdsave.Parameters.AddWithValue("@StvToRr", txtStv2Rr.Text)
                    cmdsave.Parameters.AddWithValue("@ChannelId", cmbChannel.Text.Replace("Channel", "").Trim)
                    cmdsave.Parameters.AddWithValue("@Service", cmbsimapp.Text)
                    cmdsave.ExecuteNonQuery()
                    MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
                End If
            End If
            ' The channel number and lowercased, trimmed service match the form of the key that
            ' Delete removes from Extra_Msg_Parser_Dictionary.
            ObjFunction.UpdateExtra_Message_Parser(cmbChannel.Text.Replace("Channel", "").Trim, LCase(cmbsimapp.Text.Trim))
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        ' Delete uses its own connection built from ConStr rather than the shared form
        ' connections; Finally closes it on every path.
        Dim OConn As New MySqlClient.MySqlConnection
        Try
            Dim cmdsave As MySqlClient.MySqlCommand
            If OConn.State = ConnectionState.Closed Then
                OConn.ConnectionString = ConStr
                OConn.Open()
            End If
            cmdsave = New MySqlClient.MySqlCommand("delete from extra_message_parser where channelid=@ChannelId and Service=@Service", OConn)
            cmdsave.Parameters.AddWithValue("@ChannelId", cmbChannel.Text.Replace("Channel", "").Trim)
            cmdsave.Parameters.AddWithValue("@Service", cmbsimapp.Text)
            cmdsave.ExecuteReader()
            MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
            ' Channel "Channel3" with service "ABC " gives the key "3+abc".
            Extra_Msg_Parser_Dictionary.Remove(cmbChannel.Text.Replace("Channel", "").Trim & "+" & LCase(cmbsimapp.Text).Trim)
            ClearText()
            ' The editor stays in browsing mode here, because Delete is only enabled while
            ' browsing.
            ShowGrid()
            OConn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        Finally
            OConn.Close()
        End Try
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
    End Sub

    Private Sub dgsms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsms.Click
        Try
            Dim str As String = ""
            ' A disabled Save button means browsing mode, so clicks during editing leave the typed
            ' values alone.
            If Not cmdsave.Enabled Then
                Dim rowindex As Integer
                rowindex = Me.dgsms.CurrentRowIndex
                If rowindex < 0 Then Exit Sub
                ' Columns are read by position: 0 channel number, 1 service, 2 and 3 the two text
                ' values. The "Channel" prefix is added back so the channel box matches the list
                ' entries.
                str = dgsms.Item(rowindex, 0)
                cmbChannel.Text = "Channel" & str
                cmbsimapp.Text = dgsms.Item(rowindex, 1)
                txtRr2Stv.Text = dgsms.Item(rowindex, 2)
                txtStv2Rr.Text = dgsms.Item(rowindex, 3)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closing the form discards any unsaved edits; nothing is written.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
