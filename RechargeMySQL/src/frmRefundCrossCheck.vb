' Lists CreditDetail rows whose recharge id occurs more than once for one credit type within a
' date range, and lets the user revert the checked rows. The search panel checks its inputs and
' stores the SQL text and its parameter values in form fields. ReadFolder then runs that stored
' query and rebuilds the list from it. After a revert, and on cancel once a search has run,
' ReadFolder runs again so the list shows the current table contents.
Imports MySql.Data.MySqlClient
Public Class frmRefundCrossCheck
    Dim str As String
    Dim filename As String
    Dim pname As String
    Dim query As String
    Dim expquery As String
    Dim AmntQuery As String
    Dim files() As String
    Dim a(10) As String
    Dim fls(50) As String
    Dim mobile As String
    Dim mes As String
    Dim strdttime As String
    Dim strdttime1 As String
    Dim ext As String
    Dim f As IO.FileInfo
    Dim sr As IO.StreamReader
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    Dim li As ListViewItem
    Dim first As Boolean
    Dim flag As Boolean
    Dim proc As Process
    Dim searchFrom As String
    Dim searchTo As String
    Dim searchCreditType As String
    Dim searchAmount As String
    ''' <summary>
    ''' Both pickers start at the current date, but the text boxes stay empty, so the user must pick
    ''' or type dates before a search is accepted.
    ''' </summary>
    Private Sub frmRefundCrossCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        DpFrom.Value = Now
        DpTo.Value = Now
        txtDtFrom.Clear()

        txtDtTo.Clear()
        txtDtFrom.Focus()
        cmbcredittype.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Clears every search field, including amount and recharge id, and shows the search panel over
    ''' the list.
    ''' </summary>
    Private Sub serachtool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serachtool.Click
        DpFrom.Value = Now
        DpTo.Value = Now
        txtDtFrom.Clear()

        txtDtTo.Clear()
        txtDtFrom.Focus()
        txtAmount.Clear()
        txtRechargeId.Clear()
        cmbcredittype.SelectedIndex = -1
        Panel3.Visible = True
        Panel3.BringToFront()
    End Sub
    Private Sub cmdsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsearch.Click
        ' The checks run in order and stop at the first failure: missing dates, then unparsable
        ' dates, then a missing credit type.
        If txtDtFrom.Text = "" Or txtDtTo.Text = "" Then
            MsgBox("Enter Date to Search.", , "Enter Details")

        ElseIf Not IsDate(txtDtFrom.Text) Or Not IsDate(txtDtTo.Text) Then
            MsgBox("Enter a valid Date to Search.", , "Enter Details")
        ElseIf cmbcredittype.Text = "" Then
            MsgBox("Enter CreditType to Search.", , "Enter Details")
        Else
            If txtAmount.Text = "" Then
                flag = False
                query = ""
                ' Text that is not a date is turned away above, before the query runs.
                searchFrom = Convert.ToDateTime(txtDtFrom.Text).ToString("yyyy-MM-dd")
                searchTo = Convert.ToDateTime(txtDtTo.Text).ToString("yyyy-MM-dd")
                searchCreditType = cmbcredittype.Text
                ' The subquery collects recharge ids that have more than one row in the range for
                ' this credit type, and the outer query returns every row for those ids. For
                ' example, an id with two credit rows is listed twice, while an id with a single
                ' row is left out.
                query = "select * from CreditDetail where DATE_FORMAT (CreatedDate, '%Y-%m-%d') between @DtFrom and  @DtTo  and CreditType=@CreditType  and rechargeid in(select Rechargeid  from CreditDetail where  DATE_FORMAT (CreatedDate, '%Y-%m-%d') between @DtFrom and  @DtTo  and CreditType=@CreditType group by rechargeid  having count(rechargeid)>1)"
            Else
                flag = False
                query = ""
                searchFrom = Convert.ToDateTime(txtDtFrom.Text).ToString("yyyy-MM-dd")
                searchTo = Convert.ToDateTime(txtDtTo.Text).ToString("yyyy-MM-dd")
                searchCreditType = cmbcredittype.Text
                searchAmount = txtAmount.Text
                ' Amount narrows only the subquery. An id qualifies when at least two of its rows
                ' have that amount, but the outer query still returns all of that id's rows in the
                ' range, whatever their amount.
                query = "select * from CreditDetail where DATE_FORMAT (CreatedDate, '%Y-%m-%d') between @DtFrom and  @DtTo  and CreditType=@CreditType  and rechargeid in(select Rechargeid  from CreditDetail where  DATE_FORMAT (CreatedDate, '%Y-%m-%d') between @DtFrom and  @DtTo  and CreditType=@CreditType  and amount=@Amount group by rechargeid  having count(rechargeid)>1)"
            End If
            ReadFolder()
            Panel3.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the columns and items from scratch on each call, so the order of the headers here
    ''' fixes the SubItems indexes that RevertCreditBalance reads.
    ''' </summary>
    Private Sub ReadFolder()
        Try
            first = True
            Dim count1 = 0

            lsvinbox.View = View.Details
            lsvinbox.Clear()
            CreateColumn("", 50)
            CreateColumn("Id", 70)
            CreateColumn("UserName", 130)
            CreateColumn("PaymentType", 130)
            CreateColumn("CreditType", 130)
            CreateColumn("DebitFromUser", 130)
            CreateColumn("Amount", 130)
            CreateColumn("CurrentBalance", 130)
            CreateColumn("Remark", 100)
            CreateColumn("RechargeId", 100)
            CreateColumn("CreatedByUser", 130)
            CreateColumn("CreatedDate", 130)
            Using MySqlcon As New MySqlConnection(ConStr)
                Using mySqlCom As New MySqlCommand(query, MySqlcon)
                    ' All four parameters are bound on every call, even though only the amount
                    ' query uses @Amount.
                    mySqlCom.Parameters.AddWithValue("@DtFrom", searchFrom)
                    mySqlCom.Parameters.AddWithValue("@DtTo", searchTo)
                    mySqlCom.Parameters.AddWithValue("@CreditType", searchCreditType)
                    mySqlCom.Parameters.AddWithValue("@Amount", searchAmount)
                    ' The timeout is in seconds, so 14400 allows the query up to four hours.
                    mySqlCom.CommandTimeout = 14400
                    MySqlcon.Open()
                    Using myData As MySqlDataReader = mySqlCom.ExecuteReader
                        While myData.Read()
                            ' A new item's own text is empty and counts as SubItems(0), so result
                            ' field i lands at SubItems(i + 1), under the header at the same
                            ' position.
                            li = New ListViewItem()
                            li.Checked = False
                            For i = 0 To myData.FieldCount - 1
                                ' VB treats Nothing as an empty string here, so NULL fields and
                                ' empty values both show as a single space.
                                If myData(i).ToString <> Nothing Then
                                    li.SubItems.Add(myData(i))
                                Else
                                    li.SubItems.Add(" ")
                                End If
                            Next

                            lsvinbox.Items.Add(li)
                            count1 += 1

                        End While
                    End Using
                End Using
            End Using
            lblRecords.Text = count1 & " Record(s)."
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, , "Error")

        End Try
    End Sub
    ''' <summary>
    ''' Adds one left-aligned header with the given caption and pixel width.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader

        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left
        lsvinbox.Columns.Add(col)

    End Sub
    ''' <summary>
    ''' Unlike the search button, this leaves the amount and recharge id boxes as they are.
    ''' </summary>
    Private Sub cmdreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        DpFrom.Value = Now
        DpTo.Value = Now
        txtDtFrom.Clear()

        txtDtTo.Clear()
        txtDtFrom.Focus()
        cmbcredittype.SelectedIndex = -1
    End Sub
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' The query field is empty until a search has been submitted. In that case cancelling just
        ' hides the panel and loads nothing.
        If query <> "" Then ReadFolder()
        Panel3.Hide()
    End Sub
    Private Sub DpFrom_CloseUp(sender As Object, e As System.EventArgs) Handles DpFrom.CloseUp

        ' The picker's display text is copied into the box, and cmdsearch later parses it with
        ' IsDate and Convert.ToDateTime.
        txtDtFrom.Text = DpFrom.Text
    End Sub
    Private Sub DpTo_CloseUp(sender As Object, e As System.EventArgs) Handles DpTo.CloseUp
        txtDtTo.Text = DpTo.Text
    End Sub
    Private Sub chkall_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkall.CheckedChanged
        If chkall.Checked = True Then
            ' This uses the shared li field as the loop variable, so after the loop it points at
            ' the last item.
            For Each li In lsvinbox.Items
                li.Checked = True
            Next
        Else
            For Each li In lsvinbox.Items
                li.Checked = False
            Next
        End If
    End Sub
    Private Sub cmdclose_Click(sender As Object, e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
    Private Sub cmdRevert_Click(sender As Object, e As System.EventArgs) Handles cmdRevert.Click
        Try
            Dim message As String

            ' The DialogResult is converted to a string and compared with vbYes. Any exception
            ' raised below the prompt is swallowed, so nothing is reported to the user.
            message = MessageBox.Show("Do you really want to Revert?", "Revert", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If message = vbYes Then
                RevertCreditBalance()

            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads user, amount, remark, recharge id and creator from each checked row by column position
    ''' and passes them to ObjFunction.DebitWithBalance, with credit type read but not passed.
    ''' </summary>
    Public Sub RevertCreditBalance()
        Try

            Dim username As String
            Dim amnt As Integer
            Dim creditType As String
            Dim RemarkUsed As String
            Dim RechargeId As Integer
            Dim createdby As String
            Dim checkedItems As ListView.CheckedListViewItemCollection = lsvinbox.CheckedItems
            For Each li In checkedItems
                username = li.SubItems(2).Text
                creditType = li.SubItems(4).Text
                ' CInt throws on a blank or non-numeric cell, which ends the loop early. The rows
                ' before that one have already been passed on.
                amnt = CInt(li.SubItems(6).Text)
                RemarkUsed = li.SubItems(8).Text
                RechargeId = CInt(li.SubItems(9).Text)
                createdby = li.SubItems(10).Text
                ObjFunction.DebitWithBalance(username, "Recharge", createdby, amnt, RemarkUsed, RechargeId)
            Next

            ReadFolder()
            chkall.Checked = False
        Catch ex As Exception
            ' The list is reloaded even after a failure, so it reflects any rows that were already
            ' processed before the error is shown.
            ReadFolder()
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
