' Lists successful recharge rows inside a chosen date range that have no debit record dated on or
' after the range's start date, shows their total amount, and credits the rows the user ticks.
' checkrecords reads the two date text boxes, stores the listing SQL in the shared query field and
' fills the total label. ReadFolder then runs that stored SQL into the list view, so checkrecords
' must run first on every refresh. The credit handler reads values back out of the list view by
' subitem index, so the column order built in ReadFolder and those indexes must change together.
Imports MySql.data.MySqlClient

Public Class frmCrossCreditCheck
    Dim str As String
    Dim filename As String
    Dim pname As String
    ''' <summary>
    ''' Listing SQL built by checkrecords and executed by ReadFolder; it is Nothing until
    ''' checkrecords has run once.
    ''' </summary>
    Dim query As String
    Dim Amntquery As String
    Dim ext As String
    Dim files() As String
    Dim fls(50) As String
    Dim chnl As String
    Dim mes As String
    Dim strdttime As String
    Dim strdttime1 As String
    Dim ans As String
    Dim f As System.IO.FileInfo
    Dim sr As System.IO.StreamReader
    Dim i As Integer
    Dim j As Integer
    Dim k As Integer
    Dim l As Integer
    Dim count As Integer
    Dim no As Integer
    Dim sum As Integer
    Dim col As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Shared list item, reused as the row being built in ReadFolder and as the loop variable in
    ''' the check-all and credit handlers.
    ''' </summary>
    Dim li As System.Windows.Forms.ListViewItem
    Dim first As Boolean
    Dim flag As Boolean
    Dim operation As Object
    Dim GetAns() As String
    ''' <summary>
    ''' Resets both pickers to the current time; the from/to text boxes that the queries read are
    ''' filled only when a picker's drop-down closes.
    ''' </summary>
    Private Sub frmCrossCreditCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DateTimePicker1.Value = Now
        DateTimePicker2.Value = Now
    End Sub
    ''' <summary>
    ''' Adds one left-aligned header to lsvinbox; columns appear in call order, which fixes each
    ''' subitem's index.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds the list view from the SQL in query, adding one row per reader record and counting
    ''' rows for the record label.
    ''' </summary>
    Private Sub ReadFolder()
        Dim intAutono As Object = 0
        Dim strplaintextno As Object = 0
        Dim TotalCount As Object = 0
        Try
            first = True
            lsvinbox.View = View.Details
            ' Clear removes the columns as well as the items, which is why every column is
            ' recreated below on each load.
            lsvinbox.Clear()
            ' The blank first header sits over the item's own text (SubItems(0)), which stays
            ' empty and carries the checkbox.
            CreateColumn("", 50)
            ' Width 0 hides Auto No, but it still fills SubItems(1), which the credit handler
            ' converts to a number.
            CreateColumn("Auto No", 0)
            CreateColumn("Mobile", 100)
            CreateColumn("Service", 70)
            CreateColumn("Type", 40)
            CreateColumn("Amount", 70)
            CreateColumn("Channel", 70)
            CreateColumn("Status", 70)
            CreateColumn("ChannelBalance", 70)
            CreateColumn("SimBalance", 70)
            CreateColumn("RequestDuration", 70)
            CreateColumn("ResponseDuration", 70)
            CreateColumn("ProcessTime", 125)
            CreateColumn("SimTransID", 100)
            CreateColumn("TransID", 70)
            CreateColumn("ClientTransID", 70)
            CreateColumn("SMSText", 70)
            CreateColumn("SMSFrom", 70)
            CreateColumn("CurTime", 125)
            CreateColumn("Username", 70)
            CreateColumn("SimOrSMS", 70)
            CreateColumn("SendSMS", 70)
            CreateColumn("SMSTo", 70)
            Using objConnection As New MySqlConnection(ConStr)
                Using ObjCommand As New MySqlCommand(query, objConnection)
                    ' 14400 seconds is a four-hour limit for the listing query.
                    ObjCommand.CommandTimeout = 14400
                    objConnection.Open()
                    Using rs As MySqlDataReader = ObjCommand.ExecuteReader()
                        Do While rs.Read
                            li = New ListViewItem
                            li.Checked = False
                            TotalCount += 1
                            i = 0
                            ' In VB, a string compared with Nothing acts as an empty string, so
                            ' both DBNull (whose ToString is empty) and an empty value store a
                            ' single space instead.
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            ' Reader columns are placed out of order to match the headers: column
                            ' 0 goes to SubItems(1), 21 to SubItems(2), 4 through 20 to
                            ' SubItems(3) through (19), and 1, 2, 3 to SubItems(20) through (22).
                            i = 21
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 4
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 5
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 6
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 7
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 8
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 9
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 10
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 11
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 12
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 13
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 14
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 15
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 16
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 17
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 18
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 19
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 20
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            ' Columns 1 to 3 go last, under SimOrSMS, SendSMS and SMSTo.
                            i = 1
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 2
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 3
                            If Not ((rs.Item(i)).ToString = Nothing) Then
                                li.SubItems.Add(rs.Item(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            lsvinbox.Items.Add(li)
                        Loop
                    End Using
                End Using
            End Using
            ' Any error is caught below, after this label update, so on failure the label keeps
            ' its old text while rows already added stay listed.
            lblRecords.Text = TotalCount & " Record(s)"
        Catch ex As Exception
            ' Shows the message and stack trace, so any failure inside the loop leaves a partly
            ' filled list.
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Sets every listed item's Checked state to follow the check-all box; the loop variable is the
    ''' shared li field.
    ''' </summary>
    Private Sub chkall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkall.CheckedChanged
        If chkall.Checked = True Then
            For Each li In lsvinbox.Items
                li.Checked = True
            Next
        Else
            For Each li In lsvinbox.Items
                li.Checked = False
            Next
        End If
    End Sub


    ''' <summary>
    ''' Re-runs the search with the current text box dates; a bad or empty date text throws in
    ''' Convert.ToDateTime and is reported here.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles canceltool.Click
        Try
            checkrecords()
            ReadFolder()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes, posts a "Cr" entry for each ticked row through
    ''' ObjFunction.CreditDebitWithBalance, then refreshes the total and the list.
    ''' </summary>
    Private Sub counttool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles counttool.Click
        Dim ans As String
        Dim Balance As Integer
        Try
            ' The dialog result is stored in a String and compared back to DialogResult.Yes
            ' through VB's implicit numeric conversion.
            ans = MessageBox.Show("Do you really want to Debit checked Item(s)", "Credit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = DialogResult.Yes Then
                For Each li In lsvinbox.CheckedItems
                    ' Values are read by subitem index: 1 is Auto No (reader column 0), 5 is
                    ' Amount (column 6) and 6 is Channel (column 7).
                    no = CInt(li.SubItems(1).Text)
                    chnl = li.SubItems(6).Text
                    ' CInt rounds, so an amount text of 10.75 becomes 11; a single-space
                    ' placeholder throws, stopping the loop so the remaining ticked rows are not
                    ' processed.
                    Balance = CInt(li.SubItems(5).Text)
                    ' RechId is taken from SubItems(19), the column headed Username (reader column
                    ' 20); ss and sc come from the Mobile and Service columns.
                    Dim RechId As String = li.SubItems(19).Text
                    Dim ss As String = li.SubItems(2).Text
                    Dim sc As String = li.SubItems(3).Text
                    ' The shared CrCrossCheck flag is cleared before each call.
                    CrCrossCheck = False
                    ' The remark passed on is Mobile*Service*Amount, e.g. a row with those texts
                    ' and amount 50 gives "ss*sc*50".
                    ObjFunction.CreditDebitWithBalance("Cr", RechId, "Recharge", "", Balance, ss & "*" & sc & "*" & Balance, no)
                Next
                MsgBox("Completed")
                ' Refresh order matters: checkrecords rebuilds query and the total before
                ' ReadFolder reloads the rows.
                checkrecords()
                ReadFolder()
                chkall.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the list for the entered range and hides the search panel only if loading succeeds.
    ''' </summary>
    Private Sub btnSrch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSrch.Click
        Try
            checkrecords()
            ReadFolder()
            Panel3.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DateTimePicker1 feeds the "to" date text box.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        txtdtto.Text = DateTimePicker1.Text
    End Sub

    ''' <summary>
    ''' DateTimePicker2 feeds the "from" date text box.
    ''' </summary>
    Private Sub DateTimePicker2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        txtdtfrom.Text = DateTimePicker2.Text
    End Sub


    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Panel3.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the search panel with both pickers reset to now; the text boxes keep their previous
    ''' dates until a picker is closed.
    ''' </summary>
    Private Sub serachtool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles serachtool.Click
        Panel3.Visible = True
        DateTimePicker1.Value = Now
        DateTimePicker2.Value = Now
    End Sub
    ''' <summary>
    ''' Throws if either date text box does not parse as a date; every caller wraps it in Try.
    ''' </summary>
    Public Sub checkrecords()
        ' Keeps rows with status Success whose CurTime date lies between the from and to dates
        ' inclusive, excluding those with a debitdetail row whose RechargeId equals AutoNo and
        ' whose CreatedDate is on or after the from date. Dates are compared as yyyy-MM-dd
        ' strings, which order the same as the dates.
        query = "SELECT s.* FROM rechargetable s WHERE NOT EXISTS (SELECT * FROM debitdetail WHERE debitdetail.`RechargeId`= s.`AutoNo` and DATE_FORMAT (debitdetail.`CreatedDate`, '%Y-%m-%d') >= '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "') AND (s.status='Success' AND  DATE_FORMAT (s.CurTime, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "') ORDER BY s.autono"
        Using objConnection As New MySqlConnection(ConStr)
            ' Same filter as the listing query, but returns only the sum of the amount column for
            ' the total label.
            Using ObjCommand As New MySqlCommand("SELECT SUM(s.amount) AS amnt FROM rechargetable s WHERE NOT EXISTS (SELECT * FROM debitdetail WHERE debitdetail.`RechargeId`= s.`AutoNo` and DATE_FORMAT (debitdetail.`CreatedDate`, '%Y-%m-%d') >= '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "') AND (s.status='Success' AND  DATE_FORMAT (s.CurTime, '%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "')", objConnection)
                ObjCommand.CommandTimeout = 14400
                objConnection.Open()
                Using rs As MySqlDataReader = ObjCommand.ExecuteReader()
                    ' SUM with no matching rows still returns one row holding NULL, so the label
                    ' is then blank through DBNull's empty ToString rather than through the Else
                    ' branch.
                    If rs.Read Then
                        lblAmnt.Text = (rs.Item("amnt")).ToString
                    Else
                        lblAmnt.Text = ""
                    End If
                End Using
            End Using
        End Using
    End Sub

    Private Sub alltool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles alltool.Click
        ' Panel1 is only shown and hidden by this handler and the panel's cancel button.
        Panel1.Visible = True
    End Sub

    Private Sub btnPnlCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPnlCancel.Click
        Panel1.Visible = False
    End Sub
End Class
