' Lists failed recharge rows from a chosen date range that have a debitdetail entry but no
' CreditDetail entry, and lets the user refund the rows they check. checkrecords builds the row
' query from the two date text boxes and shows the total amount. ReadFolder then runs that query
' and fills lsvinbox with one checkable row per record. The refund button passes each checked
' row's values to ObjFunction.CreditDebitWithBalance and then reruns checkrecords and ReadFolder
' to rebuild the list.
Imports MySql.Data.MySqlClient

Public Class frmCrossDebitCheck
    ''' <summary>
    ''' query holds the SELECT that checkrecords builds and ReadFolder runs, so checkrecords must
    ''' have run at least once before any list load.
    ''' </summary>
    Dim str, filename, pname, query, expquery, ext As String
    Dim files() As String
    Dim fls(50) As String
    Dim chnl, mes, strdttime, strdttime1, ans As String
    Dim f As IO.FileInfo
    Dim sr As IO.StreamReader
    Dim i, j, k, l, count, no, sum As Integer
    Dim col As ColumnHeader
    ''' <summary>
    ''' li is shared: ReadFolder builds each new row in it, and the check-all and refund loops reuse
    ''' it as their loop variable.
    ''' </summary>
    Dim li As ListViewItem
    Dim first, flag As Boolean
    Dim operation As Object

    ''' <summary>
    ''' Both pickers start at the current moment, but the text boxes the queries read are not set
    ''' here. They change only when a picker's drop-down closes.
    ''' </summary>
    Private Sub frmCrossDebitCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        dtpfrom.Value = Now
        dtpto.Value = Now
    End Sub
    ''' <summary>
    ''' ReadFolder calls this once per column after clearing the list, so the order of those calls
    ''' fixes the header above each sub-item position.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds lsvinbox from scratch, running whatever query checkrecords last stored.
    ''' </summary>
    Private Sub ReadFolder()
        Dim count1 = 0, count2 = 0, count3 = 0
        Try
            first = True
            lsvinbox.View = View.Details
            lsvinbox.Clear()
            ' Column 0 is the blank check-box column. Auto No has width 0, so it is hidden but
            ' still holds the value the refund reads from sub-item 1.
            CreateColumn("", 50)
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
            Using cn As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, cn)
                    ' 14400 seconds is four hours, so long date ranges are not cut off by the
                    ' default timeout.
                    cmd.CommandTimeout = 14400
                    cn.Open()
                    Using reader As MySqlDataReader = cmd.ExecuteReader
                        While (reader.Read = True)
                            ' The item's own text (sub-item 0) stays empty. Each Add below appends
                            ' the next sub-item, so the order of the blocks, not the value of i,
                            ' decides the column: reader column 0 goes to sub-item 1, column 21 to
                            ' sub-item 2, columns 4 to 20 to sub-items 3 to 19, and columns 1 to 3
                            ' to sub-items 20 to 22.
                            li = New ListViewItem
                            li.Checked = False
                            count1 += 1
                            i = 0
                            ' Visual Basic compares a string with Nothing as if with the empty
                            ' string. Both DBNull, whose ToString is empty, and empty text are
                            ' therefore shown as a single space.
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            ' Reader column 21 becomes sub-item 2, under the Mobile header, which
                            ' the refund reads as the mobile number.
                            i = 21
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            ' From here reader columns 4 to 20 fill sub-items 3 to 19 in order.
                            ' For example, column 6 becomes sub-item 5, under Amount, which the
                            ' refund converts to an integer.
                            i = 4
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 5
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 6
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 7
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 8
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 9
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 10
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 11
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 12
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 13
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 14
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 15
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 16
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 17
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 18
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 19
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 20
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            ' Reader columns 1 to 3 are appended last, as sub-items 20 to 22.
                            i = 1
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 2
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If

                            i = 3
                            If (reader(i).ToString <> Nothing) Then
                                li.SubItems.Add(reader(i))
                            Else
                                li.SubItems.Add(" ")
                            End If


                            lsvinbox.Items.Add(li)
                        End While
                    End Using
                End Using
            End Using
            ' Reached only when the whole read succeeds. After an error the label keeps its
            ' earlier count, while the list may hold the rows added before the failure.
            lblRecords.Text = count1 & " Record(s)"
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Sets every row's check state to match chkall.
    ''' </summary>
    Private Sub chkall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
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
    ''' checkrecords runs first to build query from the date texts. If either text cannot be
    ''' converted to a date, it throws before Panel1 is hidden, so the panel stays open and the list
    ''' is unchanged.
    ''' </summary>
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        Try
            checkrecords()
            Panel1.Visible = False
            ReadFolder()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the picker's displayed text into the text box that checkrecords parses. Changing the
    ''' picker without opening its drop-down leaves the text box as it was.
    ''' </summary>
    Private Sub dtpfrom_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        txtdtfrom.Text = dtpfrom.Text
    End Sub
    Private Sub dtpto_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub

    ''' <summary>
    ''' After a Yes, each checked row is passed in turn to CreditDebitWithBalance as a "Dr" entry
    ''' with the narration "Refund".
    ''' </summary>
    Private Sub counttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles counttool.Click
        Try
            Dim ans As String
            Dim k As Integer
            ans = MessageBox.Show("Do you really want to Credit checked item", "Debit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If (ans = Windows.Forms.DialogResult.Yes) Then
                For Each li In lsvinbox.CheckedItems
                    ' no and k are Integer, so the Auto No and Amount texts are converted
                    ' implicitly; an amount of 12.75 becomes 13. Text that cannot convert throws,
                    ' which stops the loop at that row, skips the refresh and shows the message.
                    no = li.SubItems.Item(1).Text
                    chnl = li.SubItems.Item(6).Text
                    k = li.SubItems.Item(5).Text
                    ' Sub-item 19 holds reader column 20, shown under the Username header, and is
                    ' passed as the channel argument.
                    Dim creditChnl As String = li.SubItems.Item(19).Text
                    Dim mobiNo As String = li.SubItems.Item(2).Text
                    Dim svc As String = li.SubItems.Item(3).Text
                    ' DrCrossCheck is state declared outside this form; it is reset to False
                    ' before every call.
                    DrCrossCheck = False
                    ' The description joins mobile, amount and service with asterisks, so mobile
                    ' M, amount 50 and service S give "M*50*S". The Auto No is passed last.
                    ObjFunction.CreditDebitWithBalance("Dr", creditChnl, "Refund", "", k, mobiNo & "*" & k & "*" & svc, no)
                Next
                MsgBox("Complete")
                ' Reruns both queries with the same date texts, rebuilding the total and the list
                ' from the database, then clears chkall.
                checkrecords()
                ReadFolder()
                chkall.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the total and list for the current date texts without changing them.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        Try
            checkrecords()
            ReadFolder()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub dtpfrom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpfrom.KeyDown

    End Sub

    ''' <summary>
    ''' Sets every row's check state to match chkall whenever chkall changes.
    ''' </summary>
    Private Sub chkall_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkall.CheckedChanged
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
    Dim GetAns() As String
    ''' <summary>
    ''' Stores query for ReadFolder and at once shows the sum of Amount over the same rows in
    ''' lblAmnt. Both statements repeat one WHERE clause, so a change to one must be copied to the
    ''' other.
    ''' </summary>
    Public Sub checkrecords()
        With Me
            ' The date texts are parsed with the current culture and rewritten as yyyy-MM-dd.
            ' CurTime is cut to its date part, so the range covers whole days: equal from and to
            ' dates return every row whose CurTime falls on that day. Rows must appear in
            ' debitdetail and must not appear in CreditDetail.
            .query = "select * from rechargetable where status='Failed' and  DATE_FORMAT (CurTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' and autono not in (select RechargeId from CreditDetail) and autono in (select rechargeid from debitdetail) order by autono desc"

            Using cn As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand("select sum(t.Amount) as amnt from (select * from rechargetable where status='Failed' and DATE_FORMAT (CurTime, '%Y-%m-%d') between '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' and autono not in (select RechargeId from CreditDetail) and autono in (select rechargeid from debitdetail) order by autono desc)as t", cn)
                    cmd.CommandTimeout = 14400
                    cn.Open()
                    Using rs As MySqlDataReader = cmd.ExecuteReader
                        ' A SUM query returns one row even when nothing matches. Its value is then
                        ' NULL, which ToString renders as empty text, leaving the label blank.
                        If rs.Read Then
                            lblAmnt.Text = rs.Item("amnt").ToString
                        Else
                            lblAmnt.Text = ""
                        End If
                    End Using
                End Using
            End Using
        End With
    End Sub

    ''' <summary>
    ''' Opens the date panel and resets both pickers to now. The text boxes keep their last values
    ''' until a picker's drop-down is closed again.
    ''' </summary>
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        Panel1.Visible = True
        dtpfrom.Value = Now
        dtpto.Value = Now
    End Sub

    ''' <summary>
    ''' Panel2 is only shown here and hidden by btnPnlCancel.
    ''' </summary>
    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        Panel2.Visible = True
    End Sub

    Private Sub btnPnlCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPnlCancel.Click
        Panel2.Visible = False
    End Sub
End Class
