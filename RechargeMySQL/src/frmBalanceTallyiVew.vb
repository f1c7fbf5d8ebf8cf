' Keeps a table of balance snapshots (baltally) and shows its rows in a checkable list view. The
' user can view them, delete checked rows by AutoNo, and append a new snapshot. Load and the
' cancel button set the shared query field to today's rows, and the all button clears that filter.
' Each then calls ReadFolder, which rebuilds the columns and rows from that query. The list view,
' the delete loop and the select-all box all reuse the shared li field.
Imports MySql.Data.MySqlClient
Public Class frmBalanceTallyiVew
    
    ''' <summary>
    ''' query holds the SQL that ReadFolder runs, so any refresh repeats the last chosen filter. li,
    ''' i and no are scratch values shared across handlers.
    ''' </summary>
    Dim str, filename, pname, query, expquery, ext As String
    Dim li As ListViewItem
    Dim first, flag As Boolean
    Dim i, j, k, l, count, no As Integer
    Dim col As ColumnHeader
    Private Sub frmBalanceTallyiVew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Matches CurTime to today's local date by comparing yyyy-MM-dd strings, then takes the
        ' newest AutoNo first, up to 1000 rows.
        query = "select * from baltally where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now()).ToString("yyyy-MM-dd") & "' order by autono desc limit 1000"
        ReadFolder()
    End Sub

    Private Sub ReadFolder()
        Dim objCmd As MySqlCommand
        Dim objDR As MySqlDataReader
        ' This untyped local shadows the class field count, so only the local counts rows.
        Dim count
        Try
            first = True
            count = 0

            lsvinbox.View = View.Details

             ' Clear removes the columns as well as the items, so the headers are rebuilt on every
             ' refresh.
             lsvinbox.Clear()
             ' The empty first column sits over each item's own Text, which is left blank. Field i
             ' of a row therefore lands in subitem i+1, and the delete handler reads the AutoNo
             ' from subitem 1.
             CreateColumn("", 50)
             CreateColumn("Auto No", 60)
             CreateColumn("Opening Balance", 110)
             CreateColumn("New Balance", 110)
             CreateColumn("Unused Balance", 110)
             CreateColumn("Used Balance", 110)
             CreateColumn("Difference", 100)
             CreateColumn("Closing Balance", 100)
             CreateColumn("Current Time", 130)
           
            objCmd = New MySqlCommand(query, frmcon1)
            objDR = objCmd.ExecuteReader

            While objDR.Read

                li = New ListViewItem
                li.Checked = False
                For i = 0 To objDR.FieldCount - 1
                    ' In VB a string compared with Nothing equals the empty string. Null and empty
                    ' fields both become a space, so every row keeps one subitem per column.
                    If objDR.Item(i).ToString <> Nothing Then
                        li.SubItems.Add(objDR.Item(i))
                    Else
                        li.SubItems.Add(" ")
                    End If
                Next
                lsvinbox.Items.Add(li)
                count += 1
            End While

            ' The reader is closed before other commands run on frmcon1.
            objDR.Close()

            lblRecords.Text = count & " Record(s)"
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Columns appear in the order of the calls, and that order must match the table's field order.
    ''' </summary>
    Private Sub CreateColumn(ByVal s As String, ByVal w As Integer)
        col = New ColumnHeader
        col.Text = s
        col.Width = w
        col.TextAlign = HorizontalAlignment.Left

        lsvinbox.Columns.Add(col)
    End Sub
    Private Sub deletetool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletetool.Click
        Dim objcmd As MySqlCommand
        Dim delres As String
        Try
            ' The DialogResult is stored as a string. Yes has the value 6, so the check below
            ' passes only for Yes.
            delres = MessageBox.Show("Really  want to Delete Checked Records?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If delres = 6 Then
                For Each li In lsvinbox.CheckedItems
                    ' The AutoNo text is converted to an Integer and appended to the delete
                    ' statement.
                    no = li.SubItems.Item(1).Text
                    objcmd = New MySqlCommand("delete from baltally where autono=" & no, frmcon1)
                    objcmd.ExecuteNonQuery()
                Next
                ' Reloading with the current query removes the deleted rows and updates the count.
                ' Unchecking chkall then fires its handler, which clears any checks left over.
                ReadFolder()
                chkall.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    Private Sub canceltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canceltool.Click
        query = "select * from baltally where DATE_FORMAT(CurTime, '%Y-%m-%d') ='" & Convert.ToDateTime(Now()).ToString("yyyy-MM-dd") & "' order by autono desc limit 1000"
        ReadFolder()
    End Sub

    Private Sub alltool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alltool.Click
        ' This view has no date filter and no 1000-row limit.
        query = "select * from baltally order by autono desc"
        ReadFolder()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub



    Private Sub chkall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkall.CheckedChanged
        ' Every row follows the box, so unchecking it also clears checks set by hand.
        If chkall.Checked Then
            For Each li In lsvinbox.Items
                li.Checked = True
            Next
        Else
            For Each li In lsvinbox.Items
                li.Checked = False

            Next
        End If
    End Sub

   
    Private Sub btnChck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChck.Click
        ' Computes a new snapshot and appends it. Example: last close 1000, credits 500, user
        ' balances 800, Success 600, Timeout 50. That gives UsedBal 650, Diff
        ' 1000+500-(800+650)=50 and CloseBal 1450.
        Dim opbal, unusedbal, usedbal, diffbal, closebal As Integer
        Dim lastday As DateTime
        Dim totalbal As Integer
        Dim cmd As MySqlCommand = New MySqlCommand
        Dim criuname As String
        Dim totalamt As Integer
        Dim cmd2 As MySqlCommand = New MySqlCommand
        Dim samt As String
        Dim loadamt As String
        Dim rs As MySqlDataReader
        Dim rsamt As String
        Dim sam As Integer
        Dim autono As Integer = FindNextNo("baltally")
        Dim rs11 As MySqlDataReader
        ' A next number of 1 means no earlier snapshot, so the opening figure and the credits both
        ' start at 0.
        If autono = 1 Then
            opbal = 0
            closebal = 0
        Else
            ' The latest snapshot supplies the closing balance, which becomes the new OpenBal. Its
            ' CurTime is the lower limit for the credits.
            cmd = New MySqlCommand("select * from baltally order by AutoNo desc limit 1", frmcon1)
            rs11 = cmd.ExecuteReader
            If rs11.Read Then
                closebal = rs11.Item("CloseBal")
                lastday = rs11.Item("CurTime")
            End If
            rs11.Close()
            ' Credits are summed only for the first Admin user found. With no admin, opbal stays
            ' 0.
            cmd = New MySqlCommand("select * from userinfo where TypeName='Admin' ", frmcon1)
            rs11 = cmd.ExecuteReader
            If rs11.Read Then

                criuname = rs11.Item("UName")

                ' This runs on frmcon2 because the reader on frmcon1 is still open. Credits are
                ' counted from just after the last snapshot's time through today.
                cmd2 = New MySqlCommand("SELECT sum(Amount) AS Amt FROM CreditDetail WHERE UserName=@uname and CreditType='Balance'  and  CreatedDate > '" & Convert.ToDateTime(lastday).ToString("yyyy-MM-dd HH:mm:ss") & "' AND  DATE_FORMAT(CreatedDate, '%Y-%m-%d') <= '" & Convert.ToDateTime(Now()).ToString("yyyy-MM-dd") & "'", frmcon2)
                cmd2.Parameters.AddWithValue("@uname", criuname)
                rs = cmd2.ExecuteReader
                If rs.Read Then
                    ' SUM gives NULL when no credit rows match, which counts as zero.
                    If IsDBNull(rs.Item("Amt")) Then
                        opbal = 0
                    Else
                        opbal = rs.Item("Amt")
                    End If

                End If

                rs.Close()
            End If
            rs11.Close()
        End If

        cmd = New MySqlCommand("select sum(Balance) as Totalbal from userinfo ", frmcon1)
        rs11 = cmd.ExecuteReader
        If rs11.Read Then
            ' A NULL sum turns into an empty string, so this treats no balances as 0.
            loadamt = rs11.Item("TotalBal").ToString
            If loadamt = "" Then
                unusedbal = 0
            Else
                unusedbal = CInt(loadamt)
            End If
        End If
        rs11.Close()
        cmd = New MySqlCommand("select sum(Amount) as TimeoutAmt from Rechargetable where status ='Timeout' ", frmcon1)
        rs11 = cmd.ExecuteReader
        If rs11.Read Then
            rsamt = rs11.Item("TimeoutAmt").ToString
            If rsamt = "" Then
                usedbal = 0
            Else
                usedbal = CInt(rsamt)
            End If
        End If
        rs11.Close()

        cmd = New MySqlCommand("select sum(Amount) as SuccessAmt from Rechargetable where status ='Success' ", frmcon1)
        rs11 = cmd.ExecuteReader
        If rs11.Read Then
            samt = rs11.Item("SuccessAmt").ToString
            If samt = "" Then
                totalamt = 0
            Else
                totalamt = CInt(samt)
            End If
        End If
        rs11.Close()
        ' sam, not usedbal, is what gets stored as UsedBal: the Success plus the Timeout amounts.
        sam = totalamt + usedbal
       
        diffbal = closebal + opbal - (unusedbal + sam)
        ' CloseBal is what was accounted for: unused balances plus used amounts.
        totalbal = unusedbal + sam
        ' The new row is not shown until the list is reloaded.
        cmd = New MySqlCommand("insert into baltally (AutoNo,OpenBal,NewBal,UnusedBal,UsedBal,Diff,CloseBal,CurTime) values(" & autono & "," & closebal & "," & opbal & "," & unusedbal & "," & sam & "," & diffbal & "," & totalbal & ",'" & Convert.ToDateTime(Now()).ToString("yyyy-MM-dd HH:mm:ss") & "')", frmcon1)
        cmd.ExecuteNonQuery()
       
    End Sub
End Class
