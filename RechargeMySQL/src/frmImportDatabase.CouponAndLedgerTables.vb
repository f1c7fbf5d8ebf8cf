' Copies six tables from the Access database on OledbCon into the same-named MySQL tables on
' MySqlCon, with one method per table. Each method opens an OleDb reader over the source,
' truncates the target, then inserts the rows one at a time using positional parameters. Each
' inserted row's values must therefore line up with the MySQL table's column order. A failed row
' is logged to txt_log and the loop goes on, while any failure outside the loop is logged as a
' fetch error. Both connections must already be open, because every method calls ExecuteReader and
' ExecuteNonQuery on them directly.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class frmImportDatabase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies couponsetting as is: each source row's first eight columns fill the eight parameters
    ''' in order.
    ''' </summary>
    Private Sub CouponSetting()
        ' count goes up for every row read, including rows whose insert failed, so "Rows Inserted"
        ' reports rows read. For example, 10 rows with 2 failures still logs "10 Rows Inserted".
        ' In an error line, count is the zero-based index of the failing row.
        Dim count = 0
        Try
            ' The table is emptied once the source query has opened. If the Access select fails, the
            ' MySQL table stays as it was.
            Dim cmd As New MySqlCommand("truncate table couponsetting", MySqlCon)
            ' The ordering only sets the order of the inserts; the MySQL side receives no ordering
            ' guarantee from it.
            Dim cmdoledb As New OleDbCommand("select * from couponsetting order by service", OledbCon)
            Dim orddr As OleDbDataReader = cmdoledb.ExecuteReader
            cmd.ExecuteNonQuery()
            While orddr.Read
                Try
                    ' There is no column list, so the values bind to the target columns by
                    ' position. If the source row has fewer than eight columns, orddr(i) throws
                    ' and the row is logged as an insert error.
                    cmd = New MySqlCommand("insert into couponsetting values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)", MySqlCon)
                    For i As Integer = 0 To 7
                        ' AddWithValue infers the MySQL parameter type from the .NET value the
                        ' reader returns, so Access types pass through unconverted.
                        cmd.Parameters.AddWithValue("@p" & i, orddr(i))
                    Next
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' txt_log is filled newest-first by inserting at position 0. The separator
                    ' goes in first and the message is placed above it, so each entry reads as the
                    ' message followed by a dashed line.
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into CouponSetting " & vbNewLine)
                End Try
                ' This sits outside the inner Try, so the row index advances whether or not the
                ' insert succeeded.
                count += 1
            End While
            orddr.Close()
            ' The summary is written only when the whole read loop finishes without an outer
            ' exception.
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into CouponSetting " & vbNewLine)
        Catch ex As Exception
            ' If the select or the truncate failed, count is still 0 here. Otherwise it shows how
            ' many rows were read before the reader itself failed.
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from CouponSetting " & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Copies crdrdetail's first 15 source columns, reformats column 13 as a MySQL datetime string,
    ''' and adds two literal '*' values at the end.
    ''' </summary>
    Private Sub CrDrDetail()
        Dim count = 0
        Dim LockObj As New Object
        ' orddr is declared outside the Try so that the Catch block can reach the reader and close
        ' it.
        Dim orddr As OleDbDataReader = Nothing
        Try
            Dim cmd As New MySqlCommand("truncate table crdrdetail", MySqlCon)
            Dim cmdoledb As New OleDbCommand("select * from crdrdetail", OledbCon)
            orddr = cmdoledb.ExecuteReader
            cmd.ExecuteNonQuery()

            While orddr.Read
                Try
                    SyncLock LockObj
                        ' The target table takes 17 values: the 15 parameters followed by two '*'
                        ' constants. Any source columns past index 14 are not read.
                        cmd = New MySqlCommand("insert into crdrdetail values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,'*','*')", MySqlCon)
                        For i As Integer = 0 To 14
                            If i = 13 Then
                                ' Convert.ToDateTime turns the Access value into a DateTime, and
                                ' the format string writes it with a 24-hour clock. For example, a
                                ' time of 2:07:09 PM becomes 14:07:09 in the time part. A DBNull
                                ' in this column makes the conversion throw, so that row is logged
                                ' as an insert error and skipped.
                                cmd.Parameters.AddWithValue("@p13", Convert.ToDateTime(orddr(13)).ToString("yyyy-MM-dd HH:mm:ss"))
                            Else
                                cmd.Parameters.AddWithValue("@p" & i, orddr(i))
                            End If
                        Next
                        ' 14400 seconds is four hours, and it applies to each single-row insert.
                        cmd.CommandTimeout = 14400
                        cmd.ExecuteNonQuery()
                    End SyncLock
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into CrDrDetail " & vbNewLine)
                End Try
                count += 1
            End While
            orddr.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into CrDrDetail " & vbNewLine)
        Catch ex As Exception
            ' The reader may still be open if the loop failed partway through. Closing it here
            ' keeps OledbCon from being left with an open reader when the next command runs.
            If orddr IsNot Nothing AndAlso Not orddr.IsClosed Then orddr.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from CrDrDetail " & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Copies creditdetail's 11 columns, with column 10 rewritten as a yyyy-MM-dd HH:mm:ss string.
    ''' The other ten columns pass through unchanged.
    ''' </summary>
    Private Sub CreditDetail()
        Dim count = 0
        Dim LockObj As New Object
        Try
            Dim cmd As New MySqlCommand("truncate table creditdetail", MySqlCon)
            Dim cmdoledb As New OleDbCommand("select * from creditdetail", OledbCon)
            Dim orddr As OleDbDataReader = cmdoledb.ExecuteReader
            cmd.ExecuteNonQuery()
            While orddr.Read
                Try
                    SyncLock LockObj
                        cmd = New MySqlCommand("insert into creditdetail values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10)", MySqlCon)
                        For i As Integer = 0 To 10
                            If i = 10 Then
                                ' A DBNull or unparseable value in column 10 throws during the
                                ' conversion, so that row is logged and not inserted.
                                cmd.Parameters.AddWithValue("@p10", Convert.ToDateTime(orddr(10)).ToString("yyyy-MM-dd HH:mm:ss"))
                            Else
                                cmd.Parameters.AddWithValue("@p" & i, orddr(i))
                            End If
                        Next
                        ' Four hours, as in CrDrDetail.
                        cmd.CommandTimeout = 14400
                        cmd.ExecuteNonQuery()
                    End SyncLock
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into CreditDetail " & vbNewLine)
                End Try
                count += 1
            End While
            orddr.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into CreditDetail " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from CreditDetail " & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as CreditDetail against debitdetail, including the date handling of
    ''' column 10.
    ''' </summary>
    Private Sub DebitDetail()
        Dim count = 0
        Dim LockObj As New Object
        Try
            Dim cmd As New MySqlCommand("truncate table debitdetail", MySqlCon)
            Dim cmdoledb As New OleDbCommand("select * from debitdetail", OledbCon)
            Dim orddr As OleDbDataReader = cmdoledb.ExecuteReader
            cmd.ExecuteNonQuery()
            While orddr.Read
                Try
                    SyncLock LockObj
                        cmd = New MySqlCommand("insert into debitdetail values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10)", MySqlCon)
                        For i As Integer = 0 To 10
                            If i = 10 Then
                                ' Uses the same datetime formatting and DBNull behaviour as column
                                ' 10 in CreditDetail.
                                cmd.Parameters.AddWithValue("@p10", Convert.ToDateTime(orddr(10)).ToString("yyyy-MM-dd HH:mm:ss"))
                            Else
                                cmd.Parameters.AddWithValue("@p" & i, orddr(i))
                            End If
                        Next
                        cmd.CommandTimeout = 14400
                        cmd.ExecuteNonQuery()
                    End SyncLock
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into DebitDetail " & vbNewLine)
                End Try
                count += 1
            End While
            orddr.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into DebitDetail " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from DebitDetail " & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Copies extracommision but turns source columns 3, 4 and 7 into 0/1 flags. The remaining
    ''' columns are copied as they are.
    ''' </summary>
    Private Sub ExtraCommision()
        Dim count = 0
        Try
            Dim cmd As New MySqlCommand("truncate table extracommision", MySqlCon)
            Dim cmdoledb As New OleDbCommand("select * from extracommision order by User", OledbCon)
            Dim orddr As OleDbDataReader = cmdoledb.ExecuteReader
            cmd.ExecuteNonQuery()
            ' These are declared as String, so assigning 0 or 1 stores "0" or "1", and the
            ' parameters are bound as text.
            Dim extra, earn, sms As String
            While orddr.Read
                Try
                    ' Late-bound comparison with "False": a false Access yes/no value gives 0, and
                    ' any other value that compares unequal gives 1.
                    If orddr(3) = "False" Then
                        earn = 0
                    Else
                        earn = 1
                    End If
                    If orddr(4) = "False" Then
                        sms = 0
                    Else
                        sms = 1
                    End If
                    If orddr(7) = "False" Then
                        extra = 0
                    Else
                        extra = 1
                    End If
                    ' The positions match the source except for 3, 4 and 7, which receive earn,
                    ' sms and extra.
                    cmd = New MySqlCommand("insert into extracommision values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", orddr(0))
                    cmd.Parameters.AddWithValue("@p1", orddr(1))
                    cmd.Parameters.AddWithValue("@p2", orddr(2))
                    cmd.Parameters.AddWithValue("@p3", earn)
                    cmd.Parameters.AddWithValue("@p4", sms)
                    cmd.Parameters.AddWithValue("@p5", orddr(5))
                    cmd.Parameters.AddWithValue("@p6", orddr(6))
                    cmd.Parameters.AddWithValue("@p7", extra)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into ExtraCommision " & vbNewLine)
                End Try
                ' count moves on even when a flag comparison or the insert throws.
                count += 1
            End While
            orddr.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into ExtraCommision " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from ExtraCommision " & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Copies mobilecircle's two columns, in circle order, without converting either value.
    ''' </summary>
    Private Sub MobileCircle()
        Dim count = 0
        Try
            Dim cmd As New MySqlCommand("truncate table mobilecircle", MySqlCon)
            Dim cmdoledb As New OleDbCommand("select * from mobilecircle order by circle", OledbCon)
            Dim orddr As OleDbDataReader = cmdoledb.ExecuteReader
            cmd.ExecuteNonQuery()
            While orddr.Read
                Try
                    ' Only source columns 0 and 1 are bound. Any extra Access columns are ignored,
                    ' and the MySQL table must have exactly two columns for this insert to
                    ' succeed.
                    cmd = New MySqlCommand("insert into mobilecircle values (@p0,@p1)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", orddr(0))
                    cmd.Parameters.AddWithValue("@p1", orddr(1))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into MobileCircle " & vbNewLine)
                End Try
                count += 1
            End While
            ' The reader is closed before the summary is logged, so OledbCon has no open reader
            ' when the next copy method runs.
            orddr.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into MobileCircle " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from MobileCircle " & vbNewLine)
        End Try
    End Sub

End Class
