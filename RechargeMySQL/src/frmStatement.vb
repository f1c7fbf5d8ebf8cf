' Shows one user's account statement, which merges credit and debit entries into a single list,
' and exports that statement to Excel, CSV or text. A search or a preset on load builds a UNION
' query and stores it with its user name in the form's query and queryUser fields. ReadFolder runs
' that stored query to fill the list, and both export writers run it again, so the export always
' reflects the most recent search rather than whatever the search boxes now hold. A toggle
' switches the credit and debit tables between live and archived ones, but the change only affects
' queries built after the toggle.
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Partial Public Class frmStatement
    ''' <summary>
    ''' str is shared scratch space: it holds the chosen save path and is later reused for each CSV
    ''' line, which is why the path is also copied into filename. query and expquery hold SQL text,
    ''' and query carries its table names and date bounds baked in.
    ''' </summary>
    Dim str, filename, pname, query, expquery, AmntQuery As String
    ''' <summary>
    ''' These hold the credit and debit table names that are spliced into every statement query;
    ''' btnSwitch_Click changes them.
    ''' </summary>
    Dim SwitchCr, SwitchDr As String
    Dim queryUser As String
    ''' <summary>
    ''' a holds one exported row; its ten slots cover the nine columns the statement query returns.
    ''' </summary>
    Dim files(), a(9), fls(50) As String
    Dim mobile, mes, strdttime, strdttime1 As String
    Dim ext As String
    Dim f As System.IO.FileInfo
    Dim sr As System.IO.StreamReader
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim first, flag, SwitchFlag As Boolean
    Dim proc As Process
    ''' <summary>
    ''' If sqlWelmevia is set, it is used as the user name and the last 30 days are loaded. It is
    ''' cleared afterwards, so this preset applies to one load only.
    ''' </summary>
    Private Sub frmStatement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The initial table names select the live tables until the switch button is pressed.
        SwitchCr = "CreditDetail"
        SwitchDr = "DebitDetail"
        SwitchFlag = False
        If sqlWelmevia <> "" Then
            ' The range runs from 30 days ago through today and includes both ends, so it covers
            ' 31 calendar days.
            Dim dtfrom1 As Date = DateAdd(DateInterval.Day, -30, Now)
            Dim dtfrom As String = dtfrom1.ToString("yyyy-MM-dd")
            queryUser = sqlWelmevia
            ' The same nine column aliases appear on both sides of the UNION so that rows line up:
            ' credit rows show '-' for Debit, and debit rows show '-' for Credit.
            query = "SELECT   CreatedDate as Date ,Remark,PaymentType as PaymentBY,'-' as Debit,Amount as Credit ," & _
                     "CurrentBalance as Balance ,CreditType as Type ,DebitFromUser as Against,RechargeId from " & SwitchCr & _
                     " where UserName=@UserName and DATE_FORMAT(CreatedDate,'%Y-%m-%d') between " & _
                     "'" & dtfrom & "' and  '" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") &
                     "' UNION SELECT   CreatedDate as Date ,Remark,PaymentType as PaymentBY," & _
                     "Amount as Debit ,'-' as Credit,CurrentBalance as Balance ,DebitType as Type ,CreditToUser as Against,RechargeId from " & SwitchDr & _
                     " where UserName=@UserName and DATE_FORMAT(CreatedDate,'%Y-%m-%d') between " & _
                     "'" & dtfrom & "' and  '" & Convert.ToDateTime(Now).ToString("yyyy-MM-dd") & "' "
            ' ORDER BY applies to the combined UNION result, so credits and debits are interleaved
            ' with the newest first.
            query = query & " order by Date desc"
            ReadFolder()
            sqlWelmevia = ""
        End If

        ' The search panel stays hidden until the search tool shows it.
        Panel1.Hide()
        Panel2.Hide()

    End Sub
    ''' <summary>
    ''' Adds one left-aligned column with the given caption and pixel width to the statement list.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)

        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)


    End Sub
    ''' <summary>
    ''' Rebuilds the list from the stored query and queryUser, and shows the row count. It assumes
    ''' query has already been set, either by the load preset or by a search.
    ''' </summary>
    Private Sub ReadFolder()

        Try

            first = True
            ' This local count shadows the form-level count, so the label shows only the rows from
            ' this run.
            Dim count As Integer = 0
            Me.lsvinbox.View = View.Details
            lsvinbox.Clear()


            ' A new ListViewItem already has an empty first cell, so the nine fields fill columns
            ' one through nine; this narrow blank column takes that empty first cell.
            CreateColumn("", 5)
            CreateColumn("Date", 130)
            CreateColumn("Remark", 130)
            CreateColumn("PaymentBy", 130)
            CreateColumn("Debit", 130)
            CreateColumn("Credit", 130)
            CreateColumn("Balance", 130)
            CreateColumn("Type", 130)
            CreateColumn("Against", 100)
            CreateColumn("RechargeId", 100)

            Using conReader As New MySqlConnection(ConStr)
                Using cmd As New MySqlCommand(query, conReader)
                    ' Only the user name is a parameter; the dates and table names are already
                    ' part of the query text.
                    cmd.Parameters.AddWithValue("@UserName", queryUser)
                    conReader.Open()

                    Using myReader As MySqlDataReader = cmd.ExecuteReader

                        While myReader.Read
                            li = New ListViewItem
                            li.Checked = False
                            For i = 0 To myReader.FieldCount - 1
                                ' Comparing a string to Nothing in VB treats Nothing as an empty
                                ' string, so a NULL field, whose text is empty, is shown as a
                                ' single space.
                                If (myReader(i).ToString <> Nothing) Then
                                    li.SubItems.Add(myReader(i))
                                Else
                                    li.SubItems.Add(" ")
                                End If
                            Next

                            lsvinbox.Items.Add(li)
                            count += 1
                        End While
                    End Using
                End Using
            End Using

            Me.lblRecords.Text = count & " Record(s)"
        Catch ex As Exception
            ' On a failure the list keeps whatever rows were added before the error, and the
            ' record label is not updated.
            MsgBox(ex.Message + vbNewLine + ex.StackTrace, , "Error")
        End Try
    End Sub

    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' A box that is blank passes this check and is caught by the empty-box test that follows.
        If (txtdtfrom.Text <> "" And Not IsDate(txtdtfrom.Text)) Or (txtdtto.Text <> "" And Not IsDate(txtdtto.Text)) Then MsgBox("Enter a valid Date to Search.", , "Enter Details") : Exit Sub
        ' Only the dates are checked. Text that does not parse as a date under the current culture
        ' was turned away above.
        If txtdtfrom.Text = "" Or txtdtto.Text = "" Then
            MsgBox("Enter Date to Search.", , "Enter Details")
        Else
            flag = False

            ' The user name is stored now because SrchClear empties the text boxes at the end of
            ' this handler, and later exports still need the name.
            queryUser = txtuname.Text
            query = "SELECT   CreatedDate as Date ,Remark,PaymentType as PaymentBY,'-' as Debit,Amount as Credit ," & _
                        "CurrentBalance as Balance ,CreditType as Type ,DebitFromUser as Against,RechargeId from " & SwitchCr & _
                        " where UserName=@UserName and DATE_FORMAT(CreatedDate,'%Y-%m-%d') between " & _
                        "'" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & _
                        "' UNION SELECT   CreatedDate as Date ,Remark,PaymentType as PaymentBY,Amount as Debit ," & _
                        "'-' as Credit,CurrentBalance as Balance ,DebitType as Type ,CreditToUser as Against,RechargeId from " & SwitchDr & _
                        " where UserName=@UserName and DATE_FORMAT(CreatedDate,'%Y-%m-%d') between " & _
                        "'" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") & "' and  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "' "
            query = query & " order by Date desc"

            Using con As New MySqlConnection(ConStr)
                ' An aggregate without GROUP BY always returns one row, so Read succeeds. When no
                ' credits fall in the range, SUM is NULL, and the label shows empty text.
                Using cmd As New MySqlCommand("SELECT SUM(debt.Credit) AS Credit FROM(SELECT '0' AS Debit,Amount AS Credit" _
                                              & " FROM " & SwitchCr & " WHERE UserName=@UserName AND " _
                                               & " DATE_FORMAT(CreatedDate,'%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") _
                                                & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "') AS debt", con)
                    cmd.Parameters.AddWithValue("@UserName", txtuname.Text)
                    con.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        If dr.Read Then
                            lblCr.Text = dr.Item("Credit").ToString
                        Else
                            lblCr.Text = ""
                        End If
                    End Using
                End Using
            End Using

            Using con1 As New MySqlConnection(ConStr)
                ' This mirrors the credit total, summing Amount from the debit table over the same
                ' user and date range.
                Using cmd As New MySqlCommand("SELECT SUM(debt.Debit) AS Debit FROM (SELECT  Amount AS Debit,'0' AS Credit" _
                                              & " FROM " & SwitchDr & " WHERE UserName=@UserName AND" _
                                               & " DATE_FORMAT(CreatedDate,'%Y-%m-%d') BETWEEN '" & Convert.ToDateTime(txtdtfrom.Text).ToString("yyyy-MM-dd") _
                                                & "' AND  '" & Convert.ToDateTime(txtdtto.Text).ToString("yyyy-MM-dd") & "') AS debt", con1)
                    cmd.Parameters.AddWithValue("@UserName", txtuname.Text)
                    con1.Open()
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        If dr.Read Then
                            lblDr1.Text = dr.Item("Debit").ToString
                        Else
                            lblDr1.Text = ""
                        End If
                    End Using
                End Using
            End Using

            ' The list is filled only after both totals, and the boxes are then cleared. The
            ' stored query still holds this search for export.
            ReadFolder()
            SrchClear()
            Panel1.Hide()
        End If
    End Sub
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        ' The fields are reset only when the panel is being opened, so a panel that is already
        ' visible keeps its input.
        If (Panel1.Visible = False) Then
            dtpfrom.Value = Now
            dtpto.Value = Now
            txtdtfrom.Clear()
            txtdtto.Clear()
            txtuname.Clear()
            txtmobile.Clear()
            txtdtfrom.Focus()
            Panel1.Show()
        End If
    End Sub
    Private Sub dtpfrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpfrom.CloseUp
        ' This copies the picker's displayed text, which must later pass IsDate under the current
        ' culture in cmdsearch_Click.
        txtdtfrom.Text = dtpfrom.Text
    End Sub
    Private Sub dtpto_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpto.CloseUp
        txtdtto.Text = dtpto.Text
    End Sub
    ''' <summary>
    ''' Fills in the user name from the mobile number when focus leaves the box. ExecuteScalar
    ''' returns Nothing when no user matches, and in that case any name already typed is left alone.
    ''' </summary>
    Private Sub txtmobile_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmobile.Leave

        Using conn As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand("select UName from Userinfo where MobileNo=@MobileNo", conn)
                cmd.Parameters.AddWithValue("@MobileNo", txtmobile.Text)
                conn.Open()
                Dim uname As Object = cmd.ExecuteScalar
                If uname IsNot Nothing Then
                    txtuname.Text = uname.ToString
                End If
            End Using
        End Using


    End Sub
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        SrchClear()
    End Sub
    ''' <summary>
    ''' Resets both pickers to now and empties every search box, but leaves the stored query and
    ''' queryUser as they are.
    ''' </summary>
    Sub SrchClear()
        dtpfrom.Value = Now
        dtpto.Value = Now
        txtdtfrom.Clear()
        txtdtto.Clear()
        txtmobile.Clear()
        txtuname.Clear()
        txtdtfrom.Focus()
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Panel1.Visible = False
    End Sub
    Private Sub exporttool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exporttool.Click
        Try

            SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)

            SaveFileDialog1.Filter = "Excel,CSV & Text (*.xls;*.xlsx;*.csv;*.txt)|*.xls;*.xlsx;*.csv;*.txt"

            ' The name is blanked first so that a cancelled dialog leaves it empty, and the export
            ' is then skipped.
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.ShowDialog()
            str = SaveFileDialog1.FileName
            filename = str

            If str <> "" Then
                Try
                    ' The extension is the text after the last dot. A name with no dot gives
                    ' LastIndexOf of -1, so Substring(0) returns the whole name, which matches no
                    ' type and reaches the Invalid File Type message.
                    If str.Substring(str.LastIndexOf(".") + 1).ToLower = "xls" _
                     Or str.Substring(str.LastIndexOf(".") + 1).ToLower = "xlsx" Then

                        ' WriteExcel reads ext to choose between the .xlsx and .xls templates.
                        ext = str.Substring(str.LastIndexOf(".") + 1).ToLower

                        WriteExcel()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "txt" Then
                        ' Text and CSV files get the same comma-separated output.
                        WriteText()
                    ElseIf str.Substring(str.LastIndexOf(".") + 1).ToLower = "csv" Then
                        WriteText()
                    Else
                        MsgBox("Invalid File Type", MsgBoxStyle.OkOnly, "Invalid Type")
                    End If
                Catch ex As System.Exception
                    MsgBox(ex.ToString() & vbNewLine & ex.Message)
                End Try
            End If


        Catch ex2 As Exception
            MsgBox(ex2.Message + vbNewLine + ex2.StackTrace, , "Error")

        End Try

    End Sub
    ''' <summary>
    ''' Writes a header line and then one comma-joined line per row of the stored query, passing
    ''' each field through CsvField. NULL fields become empty strings before they are joined.
    ''' </summary>
    Private Sub WriteText()
        Using objWriter As New System.IO.StreamWriter(filename)
        objWriter.WriteLine("Date/Time,Remark,PaymentBy,Debit,Credit,Balance,Type,Against,RechargeId")
        Using conReader As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand(query, conReader)
                cmd.Parameters.AddWithValue("@UserName", queryUser)
                conReader.Open()

                Using myReader As MySqlDataReader = cmd.ExecuteReader

                    While myReader.Read

                        For i = 0 To myReader.FieldCount - 1
                            If (myReader(i).ToString <> Nothing) Then
                                a(i) = myReader(i)
                            Else
                                a(i) = ""
                            End If
                        Next
                        ' Each line is built with the first field alone and the rest prefixed by a
                        ' comma, so no trailing comma appears.
                        str = CsvField(a(0))
                        For i = 1 To myReader.FieldCount - 1
                            str &= "," & CsvField(a(i))
                        Next
                        objWriter.WriteLine(str)
                    End While
                End Using
            End Using
        End Using
        objWriter.Close()
        End Using
        MsgBox("Export Completed")
    End Sub
    ''' <summary>
    ''' Copies a template workbook to the chosen path, writes each row of the stored query into it
    ''' and saves it through Excel automation. If no query has been built yet, the copy is closed
    ''' unsaved.
    ''' </summary>
    Private Sub WriteExcel()
        Dim excel As New Excel.Application
        Dim workbook As Excel.Workbook = Nothing
        Try
            Dim Path As String

            Path = Replace(Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)
            If ext = "xlsx" Then
                Path = AppPath & "\Excel\DummyStatement.xlsx"
            Else
                Path = AppPath & "\Excel\DummyStatement.xls"
            End If
            Dim Source As New System.IO.FileInfo(Path)
            ' Passing True overwrites any existing file at the chosen path with the template.
            Source.CopyTo(filename, True)
            workbook = excel.Workbooks.Open(filename)
            Dim dynoworksheet As Excel.Worksheet = workbook.ActiveSheet
            If query <> "" Then
                ' Data starts on row 2, so row 1 of the template is left untouched.
                k = 2
                Using cn As New MySqlConnection(ConStr)
                    Using cmd As New MySqlCommand(query, cn)
                        cmd.Parameters.AddWithValue("@UserName", queryUser)
                        cn.Open()
                        Using dr As MySqlDataReader = cmd.ExecuteReader()
                            While dr.Read()
                                j = 65
                                For i = 0 To 8
                                    ' Chr(j) turns 65 through 73 into columns A through I. For
                                    ' example, the third result row has k = 4, and the field at
                                    ' index 2 goes to cell C4.
                                    dynoworksheet.Range(Chr(j) & k).Value = dr(i)
                                    j += 1
                                Next
                                k += 1
                            End While
                        End Using
                    End Using
                End Using
                workbook.Save()
                workbook.Close()
                excel.Quit()
                ' The COM references are dropped and the finalizers are run so that the Excel
                ' process can exit after Quit.
                dynoworksheet = Nothing
                workbook = Nothing
                excel = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
                MsgBox("Export Completed")
            Else
                workbook.Close(False)
                excel.Quit()
                MsgBox("No Data To Export")
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")
            ' The cleanup errors are swallowed so the first error message stands, and the workbook
            ' is closed without saving.
            Try
                If workbook IsNot Nothing Then workbook.Close(False)
                If excel IsNot Nothing Then excel.Quit()
            Catch
            End Try
        End Try

    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles between the archived and live table names. The list that is already shown and the
    ''' stored query keep their old tables until the next search.
    ''' </summary>
    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        If SwitchFlag = False Then
            btnSwitch.Text = "Switch to Live"
            btnSwitch.ForeColor = Color.Black
            SwitchCr = "archived_creditdetail"
            SwitchDr = "archived_debitdetail"
            SwitchFlag = True
        Else
            SwitchFlag = False
            btnSwitch.ForeColor = Color.Maroon
            btnSwitch.Text = "Switch to Archived"
            SwitchCr = "creditdetail"
            SwitchDr = "debitdetail"

        End If
    End Sub
End Class
