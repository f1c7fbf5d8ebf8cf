' Shows today's pending recharge records for the services passed in through recharge_info_service
' in a checkbox list view. Checked rows can be deleted or switched from Pending to Failed. The
' list or its unlimited export query can be written to a text/CSV file or an Excel template. Load
' builds the Service filter once, and each button then rewrites the shared query and expquery
' strings and calls ReadFolder to refill the list. ReadFolder's fixed column layout is what the
' delete, status-change and sort code rely on when they read SubItems by index.
Imports MySql.Data.MySqlClient
Public Class frmPendingRechInfo
    ''' <summary>
    ''' str and filename carry the chosen export path from exporttool_Click to WriteText and
    ''' WriteExcel. Service holds the quoted IN-list body that every query string reuses.
    ''' </summary>
    Dim str, filename, pname, query, expquery, Service, files(), a(5), fls(50), MultiServices() As String
    Dim chnl, mes, strdttime, strdttime1 As String
    Dim f As IO.FileInfo
    Dim sr As IO.StreamReader
    Dim i, j, k, l, count, no As Integer
    ''' <summary>
    ''' col is shared by CreateColumn and SortRecord. After ReadFolder it holds the last header
    ''' created, and after a sort it holds the sorted column.
    ''' </summary>
    Dim col As ColumnHeader
    Dim li As ListViewItem
    ''' <summary>
    ''' first is set by ReadFolder so that the next sort does not clear an arrow image on the
    ''' freshly rebuilt last column.
    ''' </summary>
    Dim first, flag As Boolean
    Dim operation
    Dim com As MySqlCommand
    Dim dr As MySqlDataReader
    ''' <summary>
    ''' Runs once per form instance, so Service starts empty and is built only here. Every later
    ''' query reuses it.
    ''' </summary>
    Private Sub frmRecharge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Single quotes are removed first because Service is pasted between quotes inside the SQL
        ' IN clause.
        recharge_info_service = recharge_info_service.Replace("'", "")
        ' With several services, each entry keeps only the trimmed text before its "(". Example:
        ' "A (x),B (y)" becomes "A,B," then "A,B", then "A','B", which gives IN ('A','B'). Every
        ' comma-separated entry must contain "(", because IndexOf would return -1 and Substring(0,
        ' -1) throws.
        If recharge_info_service.Contains(",") Then
            MultiServices = recharge_info_service.Split(",")
            For Each in_service As String In MultiServices
                Service = Service + Trim(in_service.Substring(0, in_service.IndexOf("("))) + ","
            Next
            Service = Service.Substring(0, Service.LastIndexOf(","))
            Service = Trim(Service.Replace(",", "','"))
        Else

            ' A single entry without "(" is used whole.
            If recharge_info_service.Contains("(") Then
                Service = Service + Trim(recharge_info_service.Substring(0, recharge_info_service.IndexOf("(")))
            Else
                Service = recharge_info_service
            End If
        End If
        ' query fills the list: today's Pending rows for the services, newest autono first, capped
        ' at 1000. expquery is the export version with a fixed 20-column list and no cap.
        query = "select * from rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" + Convert.ToDateTime(Now).ToString("yyyy-MM-dd") + "' and Service In ('" + Service + "') and Status = 'Pending' order by autono desc limit 1000"
        expquery = "select RechargeMobileNo,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,UserName,SimOrSMS,SendSMS,SMSTo,Source from rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" + Convert.ToDateTime(Now).ToString("yyyy-MM-dd") + "' and Service In ('" + Service + "') and Status = 'Pending' order by autono desc"
        ReadFolder()
    End Sub
    ''' <summary>
    ''' Adds one left-aligned header to lsvinbox and leaves it in the shared col field.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Rebuilds the list from the current query. Clear() removes the columns as well as the items,
    ''' so all 23 headers are recreated on every call.
    ''' </summary>
    Private Sub ReadFolder()
        Dim a1 = 0, a2 = 0
        Try
            first = True
            lsvinbox.View = View.Details
            lsvinbox.Clear()
            ' Column 0 is the item text, which stays blank, so the check box sits alone. Auto No
            ' has width 0, so autono is kept for delete and update but not shown.
            Call CreateColumn("", 50)
            Call CreateColumn("Auto No", 0)
            Call CreateColumn("Mobile", 100)
            Call CreateColumn("Service", 70)
            Call CreateColumn("Type", 40)
            Call CreateColumn("Amount", 70)
            Call CreateColumn("Channel", 70)
            Call CreateColumn("Status", 70)
            Call CreateColumn("ChannelBalanec", 70)
            Call CreateColumn("SimBalance", 70)
            Call CreateColumn("RequestDuration", 70)
            Call CreateColumn("ResponseDuration", 70)
            Call CreateColumn("ProcessTime", 125)
            Call CreateColumn("SimTransID", 100)
            Call CreateColumn("TransID", 70)
            Call CreateColumn("ClientTransID", 70)
            Call CreateColumn("SMSText", 70)
            Call CreateColumn("SMSFrom", 70)
            Call CreateColumn("CurTime", 125)
            Call CreateColumn("Username", 70)
            Call CreateColumn("SimOrSMS", 70)
            Call CreateColumn("SendSMS", 70)
            Call CreateColumn("SMSTo", 70)
            Call CreateColumn("Source", 70)

            ' The local com and dr shadow the form fields of the same names.
            Dim com As New MySqlCommand(query, frmcon)
            Using dr As MySqlDataReader = com.ExecuteReader
            While dr.Read


                ' A new ListViewItem already owns SubItems(0), so the first Add below becomes
                ' SubItems(1). The order of reader indexes (0, 21, 4 to 20, 1, 2, 3) maps the
                ' rechargetable column positions onto the header order above. Changing it shifts
                ' SubItems(1), (6) and (7), which the delete and fail handlers read.
                li = New ListViewItem
                li.Checked = False

                i = 0
                ' VB treats Nothing as an empty string in this comparison, so the check means "not
                ' empty". A DBNull field turns into "" and is shown as a single space.
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 21
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 4
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 5
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 6
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 7
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 8
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 9
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 10
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 11
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 12
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 13
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 14
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 15
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If


                i = 16
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 17
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 18
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 19
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 20
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 1
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If

                i = 2
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If
                i = 3
                If dr(i).ToString <> Nothing Then
                    li.SubItems.Add(dr(i))
                Else
                    li.SubItems.Add(" ")
                End If
                lsvinbox.Items.Add(li)
            End While
            dr.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Chooses the sort direction from the arrow image on the clicked header. A header other than
    ''' col always starts ascending. Clicking the same header flips arrow-up to descending, and
    ''' anything else back to ascending. Example: clicking Amount twice sorts ascending, then
    ''' descending.
    ''' </summary>
    Private Sub SortRecord(ByVal c As Integer)
        Dim ctemp As ColumnHeader = lsvinbox.Columns(c)
        Dim ord As SortOrder
        If col Is Nothing Then
            ord = SortOrder.Ascending
        Else
            If ctemp.Equals(col) Then
                If col.ImageKey = "arrow-up.gif" Then
                    ord = SortOrder.Descending
                Else
                    ord = SortOrder.Ascending
                End If
            Else
                ord = SortOrder.Ascending
            End If
            ' Right after ReadFolder, col is the rebuilt last header, so its image is left alone
            ' once. After that, the previous sorted header loses its arrow.
            If Not first Then
                col.ImageKey = ""
            End If
            first = False
        End If

        col = ctemp
        If ord = SortOrder.Ascending Then
            col.ImageKey = "arrow-up.gif"
        Else
            col.ImageKey = "arrow-down.gif"
        End If

        ' The comparer receives the column index and direction, and Sort() reorders the items at
        ' once.
        lsvinbox.ListViewItemSorter = New ListViewComparer(c, ord)
        lsvinbox.Sort()
    End Sub
    Private Sub lsvinbox_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvinbox.ColumnClick
        SortRecord(e.Column)
    End Sub
    Private Sub deletetool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletetool.Click
        DeleteRecords()
    End Sub
    ''' <summary>
    ''' Deletes each checked row, matching both its Channel text and its Auto No. Auto No is
    ''' concatenated into the SQL as text, while the channel is passed as a parameter.
    ''' </summary>
    Private Sub DeleteRecords()
        Try
            Dim ans As String
            ans = System.Windows.Forms.MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' MessageBox.Show returns a DialogResult. Stored in a String and compared with 6, it
            ' matches DialogResult.Yes.
            If ans = 6 Then
                For Each li In lsvinbox.CheckedItems
                    no = li.SubItems(1).Text
                    chnl = li.SubItems(6).Text
                    com = New MySqlCommand("delete from rechargetable where channel=@channel and autono=" & no, frmcon)
                    com.Parameters.AddWithValue("@channel", chnl)
                    ' If one delete throws, the outer Catch ends the loop. Rows already deleted
                    ' stay deleted and the list is not reloaded.
                    com.ExecuteNonQuery()
                Next
                ReadFolder()
                ' Unchecking chkall fires its CheckedChanged handler, which clears every row's
                ' check box.
                chkall.Checked = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Only the file extension decides the format. txt and csv both go through WriteText, so both
    ''' produce comma-separated output.
    ''' </summary>
    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str
            ' A cancelled dialog leaves FileName empty, so nothing is written.
            If str = "" Then Exit Sub
            Try
                If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then
                    WriteExcel()
                ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                    WriteText()
                ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                    WriteText()
                Else
                    MsgBox("Invalid File Type", , "Invalid Type")

                End If
            Catch ex As Exception
                MsgBox(ex.ToString + vbCrLf + ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Runs expquery again rather than reading the list, so the file holds all matching rows
    ''' without the 1000-row cap. The header line is the reader's column names joined by commas.
    ''' </summary>
    Private Sub WriteText()

        Using sw As New IO.StreamWriter(filename)
        Dim com As New MySqlCommand(expquery, frmcon)
        Using dr As MySqlDataReader = com.ExecuteReader
        str = dr.GetName(0)
        For i = 1 To dr.FieldCount - 1
            str = str & "," & dr.GetName(i)
        Next
        sw.WriteLine(str)
        While dr.Read
            ' a starts with six slots and is re-created, not preserved, only when a result has
            ' more fields. It is fully overwritten for each row anyway.
            If a.Length < dr.FieldCount Then ReDim a(dr.FieldCount - 1)
            For i = 0 To dr.FieldCount - 1
                If dr(i).ToString <> Nothing Then
                    ' Empty and DBNull fields become "" before CsvField formats each value.
                    a(i) = dr(i)
                Else
                    a(i) = ""
                End If
            Next
            str = CsvField(a(0))
            For i = 1 To dr.FieldCount - 1
                str = str & "," & CsvField(a(i))
            Next
            sw.WriteLine(str)
        End While
        dr.Close()
        End Using
        sw.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Copies the DummyRecharge.xlsx template over the chosen file and fills it through Excel
    ''' automation, so Excel must be installed.
    ''' </summary>
    Private Sub WriteExcel()
        Dim ECOM As New Microsoft.Office.Interop.Excel.Application
        Try

        Dim dtPath As String = System.Windows.Forms.Application.StartupPath
        ' Removing \bin\debug (case-insensitive) lets a debug run find the Data folder at the
        ' project root. Otherwise the folder is looked for beside the executable.
        dtPath = Replace(dtPath, "\bin\debug", "", 1, -1, CompareMethod.Text)

        dtPath = dtPath + "\Data\DummyRecharge.xlsx"
        Dim iBase As New IO.FileInfo(dtPath)
        ' The true argument overwrites an existing file of the same name.
        iBase.CopyTo(filename, True)
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = ECOM.Workbooks.Open(filename)
        Dim excelWorksheet As Microsoft.Office.Interop.Excel.Worksheet
        excelWorksheet = workbook.ActiveSheet

            com = New MySqlCommand(expquery, frmcon)
            dr = com.ExecuteReader
            ' Writing starts at row 2, so row 1 keeps whatever the template holds.
            k = 2
            While dr.Read
                ' Column letters come from character codes 65 upward. Field 0 goes to "A2" and
                ' field 14 to "O2". Only the first 15 expquery fields (RechargeMobileNo through
                ' CurTime) are written, and these are the same in every expquery set by this form.
                j = 65
                i = 0
                For i = 0 To 14
                    excelWorksheet.Range(Chr(j) + k.ToString).Value = dr(i)
                    j = j + 1
                Next

                k = k + 1
            End While
            dr.Close()
            workbook.Save()
            workbook.Close()
            ECOM.Quit()
            excelWorksheet = Nothing
            workbook = Nothing
            ' On success, ECOM is set to Nothing, so the Finally block skips the second Quit.
            ECOM = Nothing

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, , "Error")
        Finally
            ' After an error, alerts are turned off so that Quit does not stop on a save prompt
            ' for the unsaved workbook.
            If ECOM IsNot Nothing Then
                ECOM.DisplayAlerts = False
                ECOM.Quit()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Copies the master check box state onto every row in the list.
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
    ''' The Delete key goes through the same confirmation and delete path as the toolbar button.
    ''' </summary>
    Private Sub lsvinbox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsvinbox.KeyUp

        If e.KeyCode = Keys.Delete Then
            DeleteRecords()
        End If
    End Sub

    ''' <summary>
    ''' Returns to today's pending view. This expquery omits UserName and Source, so a later text
    ''' export has 18 columns instead of 20.
    ''' </summary>
    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        query = "select * from rechargetable where  Status = 'Pending' and DATE_FORMAT(CurTime, '%Y-%m-%d') ='" + Convert.ToDateTime(Now).ToString("yyyy-MM-dd") + "' and Service In ('" + Service + "') and Status='Pending' order by autono  desc limit 1000"
        expquery = "select RechargeMobileno,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,SimOrSMS,SendSMS,SMSTo from rechargetable where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" + Convert.ToDateTime(Now).ToString("yyyy-MM-dd") + "' and Service In ('" + Service + "') and Status = 'Pending' order by autono desc"
        ReadFolder()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Drops the date filter and the 1000-row cap, so every pending row for the services is listed.
    ''' </summary>
    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        query = "select * from rechargetable where  Service In ('" + Service + "') and Status = 'Pending' order by autono desc"
        expquery = "select RechargeMobileno,Service,SerType,Amount,Channel,Status,ChannelBalance,SimBalance,RequestDuration,ResponseDuration,SimTransID,TransID,SMSText,SMSFrom,CurTime,SimOrSMS,SendSMS,SMSTo from rechargetable where Service In ('" + Service + "') and Status = 'Pending' order by autono desc"
        ReadFolder()
    End Sub

    ''' <summary>
    ''' Marks checked rows as Failed only when their Status column (SubItems(7)) reads Pending,
    ''' ignoring case. Each row is matched by channel and autono, as in the delete.
    ''' </summary>
    Private Sub btnPendingToFail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPendingToFail.Click
        Try
            Dim ans As String
            ans = System.Windows.Forms.MessageBox.Show("Do you really want to change status to Failed(s)?", "Failed", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = 6 Then
                Dim mystatus As String
                For Each li In lsvinbox.CheckedItems
                    no = li.SubItems(1).Text
                    chnl = li.SubItems(6).Text
                    mystatus = li.SubItems(7).Text
                    If LCase(mystatus) = LCase("Pending") Then
                        com = New MySqlCommand("update  rechargetable  set status='Failed' where channel=@channel and autono=" & no, frmcon)
                        com.Parameters.AddWithValue("@channel", chnl)
                        com.ExecuteNonQuery()
                        Try
                            ' A notify row is added for each autono. If that insert fails, the
                            ' status change is kept and the error is prepended to ErrorLogTab
                            ' instead of stopping the loop.
                            com = New MySqlCommand("insert into notify values (" & no & ", false, '' )", frmcon)
                            com.ExecuteNonQuery()
                        Catch ex As Exception
                            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now + " Error Duplicate Entry in Notify while Pending To Fail :" + ex.Message + ex.StackTrace + vbNewLine)
                            ' Inserted at position 0 after the message, so the separator line ends
                            ' up above its entry.
                            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
                        End Try
                    End If
                Next
                ' Reloading drops the changed rows, since every query here filters on Status =
                ' 'Pending'.
                ReadFolder()
                chkall.Checked = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, , "Error")
        End Try
    End Sub
End Class
