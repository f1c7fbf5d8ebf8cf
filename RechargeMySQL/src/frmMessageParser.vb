' Maintains per-service reply-parsing rules in the MessageParser table, where each service has a
' grammar, message and phrase text for three outcomes: success, failure and service down. Loading
' the form fills the grid and the service combo and leaves the form in browse mode. Add or Edit
' switches to edit mode and records which one in context. Save then either checks for a duplicate
' and inserts, or updates. After that it reloads the grid and rebuilds MsgParserDictionary, an
' in-memory lookup keyed by the lowercased service name. Most commands run on frmcon1, which this
' form never opens. Delete opens its own connection from ConStr.
Imports MySql.Data.MySqlClient
Public Class frmMessageParser

    ''' <summary>
    ''' Holds "Add" or "Edit". cmdsave_Click treats any value other than "Add" as an update.
    ''' </summary>
    Dim context As String
    ''' <summary>
    ''' Switches all ten inputs together. cmdedit_Click disables the combo again afterwards so the
    ''' service key stays fixed while editing.
    ''' </summary>
    Sub EnableText(ByVal enable As Boolean)
        cmbsimapp.Enabled = enable
        txtSuccessGram.Enabled = enable
        txtSuccessMsg.Enabled = enable
        txtSuccessPhrse.Enabled = enable
        txtFailGram.Enabled = enable
        txtFailMsg.Enabled = enable
        txtFailPhrse.Enabled = enable
        txtServiceDownGram.Enabled = enable
        txtServiceDownMsg.Enabled = enable
        txtServiceDownPhrse.Enabled = enable
    End Sub

    ''' <summary>
    ''' True gives browse mode (Add/Edit/Delete on, Save/Cancel off) and False gives edit mode.
    ''' dgsms_Click reads cmdsave.Enabled to tell which mode is active.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Sub ClearText()
        cmbsimapp.Text = ""
        txtSuccessGram.Clear()
        txtSuccessMsg.Clear()
        txtSuccessPhrse.Clear()
        txtFailGram.Clear()
        txtFailMsg.Clear()
        txtFailPhrse.Clear()
        txtServiceDownGram.Clear()
        txtServiceDownMsg.Clear()
        txtServiceDownPhrse.Clear()
    End Sub

    ''' <summary>
    ''' cmdsave_Click resets this to False before calling checkAlready, which can only ever set it
    ''' to True.
    ''' </summary>
    Dim flag As Boolean
    Dim pos As Integer
    ''' <summary>
    ''' Created on demand and then disposed and set to Nothing at the end of ShowGrid, so each call
    ''' builds fresh adapters.
    ''' </summary>
    Dim da1 As MySqlDataAdapter
    Dim da2 As MySqlDataAdapter
    Dim s As String

    Private Sub ShowGrid()
        Try
            Dim ds As New DataTable
            Dim ds1 As New DataTable

            If da2 Is Nothing Then
                da2 = New MySqlDataAdapter("Select * from MessageParser order by Service", frmcon1)
            End If
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select Service from GlobalService", frmcon1)
            End If
            da2.Fill(ds)
            ' The count comes from the same DataTable the grid shows, so the two always agree.
            lblcount.Text = ds.Rows.Count & " Records"
            dgsms.DataSource = ds
            da1.Fill(ds1)
            cmbsimapp.DataSource = ds1
            cmbsimapp.ValueMember = "Service"
            ' Clears the selection that binding applies, so the combo starts blank instead of
            ' showing the first service.
            cmbsimapp.SelectedIndex = -1
            ' The filled DataTables stay bound to the grid and combo after their adapters are
            ' disposed.
            da2.Dispose()
            da2 = Nothing
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub frmMessageParser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try


    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        cmbsimapp.Focus()
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        ' Editing needs a service already in the combo, normally put there by a grid click.
        ' Otherwise the click does nothing.
        If cmbsimapp.Text <> "" Then
            context = "Edit"
            EnableText(True)
            EnableButton(False)
            ' The update's WHERE clause uses @Service, so changing the combo here would update a
            ' different row.
            cmbsimapp.Enabled = False
        End If
    End Sub

    Private Sub AddTextParameters(ByVal cmd As MySqlCommand)
        cmd.Parameters.AddWithValue("@Service", cmbsimapp.Text)
        cmd.Parameters.AddWithValue("@SuccessGrammer", txtSuccessGram.Text)
        cmd.Parameters.AddWithValue("@SuccessMessage", txtSuccessMsg.Text)
        cmd.Parameters.AddWithValue("@SuccessPhrase", txtSuccessPhrse.Text)
        cmd.Parameters.AddWithValue("@FailGrammer", txtFailGram.Text)
        cmd.Parameters.AddWithValue("@FailMessage", txtFailMsg.Text)
        cmd.Parameters.AddWithValue("@FailPhrase", txtFailPhrse.Text)
        cmd.Parameters.AddWithValue("@ServiceDownGrammer", txtServiceDownGram.Text)
        cmd.Parameters.AddWithValue("@ServiceDownMessage", txtServiceDownMsg.Text)
        cmd.Parameters.AddWithValue("@ServiceDownPhrase", txtServiceDownPhrse.Text)
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try
            ' With an empty service, nothing is saved and the form stays in edit mode.
            If cmbsimapp.Text <> "" Then
                If context = "Add" Then
                    flag = False
                    Call Me.checkAlready()

                    If flag = False Then
                        ' The insert has no column list, so the ten values must match the table's
                        ' column order.
                        Dim cmd As MySqlCommand = New MySqlCommand("insert into MessageParser values (@Service,@SuccessGrammer,@SuccessMessage,@SuccessPhrase,@FailGrammer,@FailMessage,@FailPhrase,@ServiceDownGrammer,@ServiceDownMessage,@ServiceDownPhrase) ", frmcon1)
                        AddTextParameters(cmd)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        ' On a duplicate, checkAlready has already shown its message. The form
                        ' stays in edit mode so the user can pick another service.
                        Exit Sub
                    End If

                Else
                    Dim cmd As MySqlCommand = New MySqlCommand("update MessageParser set SuccessGrammer=@SuccessGrammer,SuccessMessage=@SuccessMessage,SuccessPhrase=@SuccessPhrase,FailGrammer=@FailGrammer,FailMessage=@FailMessage,FailPhrase=@FailPhrase,ServiceDownGrammer=@ServiceDownGrammer,ServiceDownMessage=@ServiceDownMessage,ServiceDownPhrase=@ServiceDownPhrase where Service=@Service", frmcon1)
                    AddTextParameters(cmd)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Updated", , "Update Record")
                End If
            Else
                Exit Sub
            End If

            ' After saving, the form returns to browse mode and the grid reloads. The dictionary
            ' is rebuilt so lookups include the saved row.
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
            LoadDictionary()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try


    End Sub

    ''' <summary>
    ''' Sets flag to True when any row already has the combo's service. It never clears flag. The
    ''' reader is closed so frmcon1 can run the insert that follows, because MySQL allows only one
    ''' open reader per connection.
    ''' </summary>
    Sub checkAlready()
        Dim cmd As MySqlCommand = New MySqlCommand("select * from MessageParser where Service=@Service", frmcon1)
        cmd.Parameters.AddWithValue("@Service", cmbsimapp.Text)
        Dim dr As MySqlDataReader
        dr = cmd.ExecuteReader
        If dr.Read = True Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")

        End If
        dr.Close()
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        ' A separate connection built from ConStr is used here. It is closed on both the success
        ' path and the error path.
        Dim con1 As MySqlConnection = New MySqlConnection
        Try
            Dim cmd As MySqlCommand
            If con1.State = ConnectionState.Closed Then
                con1.ConnectionString = ConStr
                con1.Open()
            End If
            cmd = New MySqlCommand("delete from MessageParser where Service=@Service", con1)
            cmd.Parameters.AddWithValue("@Service", cmbsimapp.Text)
            cmd.ExecuteReader()
            MsgBox("Record Deleted", , "Delete Record")
            ' Removing just the lowercased key keeps the dictionary in step without a full reload.
            MsgParserDictionary.Remove(LCase(cmbsimapp.Text))
            ClearText()
            ShowGrid()
            con1.Close()
        Catch ex As Exception
            con1.Close()
            MsgBox(ex.Message, , "Error in Delete")
        End Try
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' Discards the edits, returns to browse mode and reloads the grid.
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub dgsms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgsms.Click
        ' Runs only in browse mode with a row selected. Columns 0–9 follow the table's column
        ' order from "Select *", with Service first. For example, clicking the third row gives pos
        ' 2, and Item(2, 0) is that row's service.
        If cmdsave.Enabled = False AndAlso dgsms.CurrentRowIndex >= 0 Then
            pos = dgsms.CurrentRowIndex

            cmbsimapp.Text = dgsms.Item(pos, 0)
            txtSuccessGram.Text = dgsms.Item(pos, 1).ToString
            txtSuccessMsg.Text = dgsms.Item(pos, 2).ToString
            txtSuccessPhrse.Text = dgsms.Item(pos, 3).ToString
            txtFailGram.Text = dgsms.Item(pos, 4).ToString
            txtFailMsg.Text = dgsms.Item(pos, 5).ToString
            txtFailPhrse.Text = dgsms.Item(pos, 6).ToString
            txtServiceDownGram.Text = dgsms.Item(pos, 7).ToString
            txtServiceDownMsg.Text = dgsms.Item(pos, 8).ToString
            txtServiceDownPhrse.Text = dgsms.Item(pos, 9).ToString

        End If

    End Sub


    Private Sub cmdLoad2Dict_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad2Dict.Click
        LoadDictionary()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole dictionary from the table and always returns True. Each row becomes one
    ''' MsgParser keyed by LCase of its service. NULL text columns become empty strings through
    ''' ToString.
    ''' </summary>
    Function LoadDictionary()
        Dim key As String = ""
        Dim succ As String
        Dim succm As String
        Dim succp As String
        Dim fail As String
        Dim failm As String
        Dim failp As String
        Dim serg As String
        Dim serm As String
        Dim serp As String
        Dim mdr As MySqlDataReader
        Dim msr As MsgParser
        Dim mydata As MySqlCommand = New MySqlCommand("select * from MessageParser order by Service ", frmcon1)
        mdr = mydata.ExecuteReader
        MsgParserDictionary.Clear()
        While mdr.Read

            key = mdr("Service")
            succ = mdr("SuccessGrammer").ToString
            succm = mdr("SuccessMessage").ToString
            succp = mdr("SuccessPhrase").ToString
            fail = mdr("FailGrammer").ToString
            failm = mdr("FailMessage").ToString
            failp = mdr("FailPhrase").ToString
            serg = mdr("ServiceDownGrammer").ToString
            serm = mdr("ServiceDownMessage").ToString
            serp = mdr("ServiceDownPhrase").ToString
            ' Services that differ only in case, such as "Abc" and "ABC", share the key "abc".
            ' Removing first avoids a duplicate-key error on Add, and the row read last wins.
            MsgParserDictionary.Remove(LCase(key))
            msr = New MsgParser
            With msr
                .SuccGrammer = succ
                .SuccMsg = succm
                .SuccPhrse = succp
                .FailGrammer = fail
                .FailMsg = failm
                .FailPhrse = failp
                .SerDwnGrammer = serg
                .SerDwnMsg = serm
                .SerDwnPhrse = serp
            End With
            MsgParserDictionary.Add(LCase(key), msr)
        End While

        ' Closing the reader frees frmcon1 for the next command on it.
        mdr.Close()

        Return True
    End Function

End Class
