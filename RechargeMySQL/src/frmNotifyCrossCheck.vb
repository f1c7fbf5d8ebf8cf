' Lists today's recharge rows whose status is Failed or Success and whose autono has no row in the
' notify table, and lets the user record checked rows as notified. The load handler and the cancel
' tool set the shared query field and then call ReadFolder, which rebuilds the list view from it,
' so query must be set before ReadFolder runs. The notify tool asks for confirmation, then
' operationNotify inserts a notify row for each checked item and calls ReadFolder again, so the
' subquery drops the rows just inserted. The class field li is reused as the current item in every
' loop.
Imports MySql.Data.MySqlClient
Public Class frmNotifyCrossCheck
    Dim str, filename, pname As String
    Dim query, expquery, ext As String
    Dim files(), fls(50) As String
    Dim chnl, mes, strdttime, strdttime1, ans As String
    Dim f As IO.FileInfo
    Dim sr As IO.StreamReader
    Dim i, j As Integer
    Dim k, l, count, no As Integer
    Dim sum As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim first, flag As Boolean
    Dim operation As Object
    Dim GetAns() As String

    Private Sub frmNotifyCrossCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Compares CurTime with the local current date as yyyy-MM-dd text, so only rows from today
        ' appear, newest autono first. The NOT IN subquery hides every row already recorded in
        ' notify.
        query = "select * from rechargetable where (status='Failed' or status='Success') and autono not in (select autono from notify) and DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & _
        Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc"

        ReadFolder()
    End Sub
    ''' <summary>
    ''' Appends one left-aligned column. ReadFolder calls it in the same order it adds subitems, so
    ''' the header at position N labels the value in SubItems(N).
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Clears the list view, recreates its 24 columns and adds one checkable item for each row the
    ''' query field returns. Any exception, such as a failed connection or bad query, is shown in a
    ''' message box, and items added before it stay in the list.
    ''' </summary>
    Private Sub ReadFolder()
        Dim sr As Object
        Dim cnt As Object
        Dim idx As Object = 0
        cnt = 0
        sr = 0
        Try
            first = True
            lsvinbox.View = View.Details
            ' Clear removes the columns as well as the items, which is why every column is
            ' recreated on each refresh.
            lsvinbox.Clear()
            ' The blank first column shows the item's own empty text and its checkbox, so data
            ' starts at SubItems(1).
            CreateColumn("", 50)
            CreateColumn("TxID", 50)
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
            CreateColumn("CurTime", 125)
            CreateColumn("SimTransID", 100)
            CreateColumn("TransID", 70)
            CreateColumn("ClientTransID", 70)
            CreateColumn("SMSText", 70)
            CreateColumn("SMSFrom", 70)
            CreateColumn("Username", 70)
            CreateColumn("SimOrSMS", 70)
            CreateColumn("SendSMS", 70)
            CreateColumn("SMSTo", 70)
            CreateColumn("Reprocess_Count", 70)
            Using con As New MySql.Data.MySqlClient.MySqlConnection(ConStr)
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand(query, con)
                    ' 14400 seconds lets the select run for up to four hours before it times out.
                    cmd.CommandTimeout = 14400
                    con.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader()
                        While dr.Read
                            ' A new item has no text, so the first SubItems.Add below lands at
                            ' index 1.
                            li = New ListViewItem
                            li.Checked = False
                            sr += 1
                            i = 0
                            ' A DBNull value converts to an empty string, which VB compares as
                            ' equal to Nothing, so null and empty cells get a single space.
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            ' Reader columns are taken out of table order. For example, reader
                            ' column 21 becomes SubItems(2) under Mobile, and reader column 19
                            ' becomes SubItems(13) under CurTime. operationNotify reads values
                            ' back by these positions, so the order here must not change on its
                            ' own.
                            i = 21
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 4
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 5
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 6
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 7
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 8
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 9
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 10
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 11
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 12
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 13
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 19
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 14
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 15
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 16
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 17
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 18
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            ' Reader column 20 fills SubItems(19), the value operationNotify
                            ' copies into amt1.
                            i = 20
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 1
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 2
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            i = 3
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            ' Reader column 22 becomes the 23rd subitem, filling the last of the
                            ' 24 columns.
                            i = 22
                            If (dr(i).ToString <> Nothing) Then
                                li.SubItems.Add(dr(i))
                            Else
                                li.SubItems.Add(" ")
                            End If
                            lsvinbox.Items.Add(li)

                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' The stack trace is shown along with the message, and the list keeps whatever rows
            ' were loaded before the failure.
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Sets every listed item's check to match the select-all box. It also runs when
    ''' operationNotify clears chkall after a refresh.
    ''' </summary>
    Private Sub chkall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkall.CheckedChanged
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
    ''' Records each checked item in notify, then reloads the list so those rows drop out, and
    ''' clears the select-all box.
    ''' </summary>
    Private Sub operationNotify()
        Dim amt As Integer
        Dim amt1 As String
        Dim mob As String
        Dim ser As String
        Dim status As String
        Dim b As Boolean
        Try
            ' The checked items are taken once, and the list is rebuilt only after the loop, so
            ' the collection is not changed while it is being walked.
            Dim ch As ListView.CheckedListViewItemCollection = lsvinbox.CheckedItems
            For Each li In ch
                ' SubItems(1) holds reader column 0, and its integer value is what gets inserted
                ' into notify.
                no = CInt(li.SubItems(1).Text)
                chnl = li.SubItems(6).Text
                ' CInt raises an exception for a non-numeric cell such as the space placeholder.
                ' Control then jumps to the outer Catch, which ends the loop without reloading the
                ' list.
                amt = CInt(li.SubItems(5).Text)
                amt1 = li.SubItems(19).Text
                status = li.SubItems(7).Text
                mob = li.SubItems(2).Text
                ser = li.SubItems(3).Text

                ' Repeats the query's status filter without regard to case, so for example
                ' 'SUCCESS' or 'failed' also passes.
                b = LCase(status) = LCase("Failed") Or LCase(status) = LCase("Success")
                If b = True Then
                    Try

                        Using con As New MySql.Data.MySqlClient.MySqlConnection(ConStr)
                            ' The positional insert stores the number, false and an empty string
                            ' in the notify table's column order. Once the row is stored, the NOT
                            ' IN subquery excludes it.
                            Using cmd As New MySqlCommand("insert into notify values (" & no & ", false, '' )", con)
                                con.Open()
                                cmd.ExecuteNonQuery()

                            End Using
                        End Using
                    Catch ex As Exception

                        ' A failed insert, such as a duplicate key, is logged, and the loop moves
                        ' on to the next item. The message goes in at position 0 of the shared log
                        ' text, so the newest entry comes first.
                        ErrorLogTab = ErrorLogTab.Insert(0, System.DateTime.Now & " Error Duplicate Entry in Notify while Operation Notify :" & ex.Message & ex.StackTrace & vbCrLf)
                        ' This is inserted at position 0 after the message, so the separator text
                        ' ends up directly before it with no line break between them.
                        MainModule.ErrorLogTab = MainModule.ErrorLogTab.Insert(0, "=========================================================================================================")
                    End Try

                End If

            Next

            ' Reloading with the unchanged query field drops the rows just recorded.
            ReadFolder()
            ' Unchecking chkall fires its handler, which clears the check on every reloaded item.
            chkall.Checked = False

        Catch ex As Exception
            MsgBox(ex.Message, , )
        End Try
    End Sub

    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        ' Resets the query to today's rows not yet in notify and reloads the list, which discards
        ' any checks the user made.
        query = "select * from rechargetable where (status='Failed' or status='Success') and autono not in (select autono from notify) and DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & _
        Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' order by autono desc"

        ReadFolder()
    End Sub

    Private Sub counttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles counttool.Click
        Try
            Dim result As String
            ' Only a Yes answer runs operationNotify. Any exception raised here is caught without
            ' a message.
            result = MessageBox.Show("Do you really want to Notify", "Notify", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = vbYes Then
                operationNotify()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Close()
    End Sub

    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        ' Shows Panel1 and nothing more. btnPnlCancel hides it again.
        Panel1.Visible = True
    End Sub

    Private Sub btnPnlCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPnlCancel.Click
        Panel1.Visible = False
    End Sub

End Class
