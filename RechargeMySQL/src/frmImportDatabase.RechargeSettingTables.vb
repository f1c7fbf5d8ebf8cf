' Copies seven configuration tables from an OLE DB source into MySQL tables of the same names, one
' routine per table, through the form's OledbCon and MySqlCon connections. Each routine opens a
' reader on the source table, truncates the MySQL table, then inserts row by row. Each row's
' insert has its own Try, so a bad row is logged and skipped while the rest continue. Progress and
' errors go to txt_log, each entry inserted at position 0 so the newest message sits at the top.
' The routines share only the two connections and the log box, so they can run in any order, but
' each needs both connections open.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class frmImportDatabase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces rechargeapisetting in MySQL with the source rows, copying the first eight columns
    ''' of each row as strings into an eight-value insert.
    ''' </summary>
    Private Sub RechargeApisettting()

        ' Counter counts rows read, not rows inserted: it is increased after the inner Try whether
        ' or not the insert worked, so 12 rows with 2 failures still log "12 Rows Inserted". As an
        ' Object it is late-bound, and Counter + 1 is resolved at run time.
        Dim Counter As Object = 0
        Try
            ''''------ For RechargeApiSetting

            Dim MySqlComm As MySqlCommand

            Dim OleDBComm As OleDbCommand
            Dim OleDBReader_member As OleDbDataReader

            ' The ORDER BY sets the order of the inserts, so the Counter shown in a row error
            ' gives that row's position in this ordering.
            OleDBComm = New OleDbCommand("select * from rechargeapisetting order by SmsApplication", OledbCon)
            OleDBReader_member = OleDBComm.ExecuteReader

            ' TRUNCATE empties the target only once the source query has opened. A rerun therefore
            ' cannot duplicate rows. MySQL commits a truncate at once, so it cannot be rolled back.
            MySqlComm = New MySqlCommand("truncate table rechargeapisetting", MySqlCon)
            MySqlComm.ExecuteNonQuery()

            ' The per-row Try keeps one failed insert from ending the loop, so the remaining rows
            ' are still read and copied.
            While OleDBReader_member.Read()


                Try
                    ' A new command is built for every row, so each row starts with an empty
                    ' parameter list.
                    MySqlComm = New MySqlCommand("insert into rechargeapisetting values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)", MySqlCon)
                    For Column As Integer = 0 To 7
                        ' Column N is bound to @pN for N from 0 to 7, matching the placeholders.
                        ' CStr on a null column throws, which sends the row to the catch below.
                        ' All values go in as strings, and MySQL is left to convert them to the
                        ' target column types.
                        MySqlComm.Parameters.AddWithValue("@p" & Column, CStr(OleDBReader_member(Column)))
                    Next
                    MySqlComm.ExecuteNonQuery()
                Catch ex As Exception
                    ' Two prepends at index 0 put the message line above its separator line. Only
                    ' this routine adds ex.Message to a row error.
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Inserting data into RechargeApiSetting " & ex.Message & vbCrLf)
                End Try

                Counter = Counter + 1

            End While

            ' The summary below reports Counter, which includes rows that went to the inner catch.
            OleDBReader_member.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Rows Inserted into RechargeApiSetting " & vbCrLf)

        Catch ex As Exception
            ' Reached if the source query, the truncate or a Read fails; Counter then shows how
            ' many rows were handled before the failure. If the source query fails, the truncate
            ' has not yet run, and the MySQL table keeps its old rows.
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Fetching data from RechargeApiSetting " & vbCrLf)
        End Try

    End Sub

    ''' <summary>
    ''' Copies smstemplate in templatename order as two string columns per row, with the same order
    ''' of steps and logging as RechargeApisettting, except that row errors omit the exception text.
    ''' </summary>
    Private Sub SmsTemplate()
        Dim Counter As Object = 0
        Try
            ''''------ For SmsTemplate

            Dim MySqlComm As MySqlCommand

            Dim OleDBComm As OleDbCommand
            Dim OleDBReader_member As OleDbDataReader

            ' The truncate command is only built here. It runs after ExecuteReader, so a failing
            ' source query leaves the target table untouched.
            MySqlComm = New MySqlCommand("truncate table smstemplate", MySqlCon)

            OleDBComm = New OleDbCommand("select * from smstemplate order by templatename", OledbCon)
            OleDBReader_member = OleDBComm.ExecuteReader
            MySqlComm.ExecuteNonQuery()

            While OleDBReader_member.Read()


                Try
                    MySqlComm = New MySqlCommand("insert into smstemplate values (@p0,@p1)", MySqlCon)
                    ' Both columns go through CStr, so a null in either one throws, and the row is
                    ' counted but not inserted.
                    MySqlComm.Parameters.AddWithValue("@p0", CStr(OleDBReader_member(0)))
                    MySqlComm.Parameters.AddWithValue("@p1", CStr(OleDBReader_member(1)))
                    MySqlComm.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Inserting data into SmsTemplate " & vbCrLf)
                End Try

                Counter = Counter + 1

            End While

            OleDBReader_member.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Rows Inserted into SmsTemplate " & vbCrLf)

        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Fetching data from SmsTemplate " & vbCrLf)
        End Try

    End Sub

    ''' <summary>
    ''' Copies RechargeParam in name order as two string columns per row, with the same
    ''' truncate-after-open order and logging as SmsTemplate.
    ''' </summary>
    Private Sub RechargeParam()
        Dim Counter As Object = 0
        Try
            ''''------ For RechargeParam

            Dim MySqlComm As MySqlCommand

            Dim OleDBComm As OleDbCommand
            Dim OleDBReader_member As OleDbDataReader

            MySqlComm = New MySqlCommand("truncate table RechargeParam", MySqlCon)

            OleDBComm = New OleDbCommand("select * from RechargeParam order by name", OledbCon)
            OleDBReader_member = OleDBComm.ExecuteReader
            MySqlComm.ExecuteNonQuery()

            While OleDBReader_member.Read()


                Try
                    MySqlComm = New MySqlCommand("insert into RechargeParam values (@p0,@p1)", MySqlCon)
                    MySqlComm.Parameters.AddWithValue("@p0", CStr(OleDBReader_member(0)))
                    MySqlComm.Parameters.AddWithValue("@p1", CStr(OleDBReader_member(1)))
                    MySqlComm.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Inserting data into RechargeParam " & vbCrLf)
                End Try

                Counter = Counter + 1

            End While

            OleDBReader_member.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Rows Inserted into RechargeParam " & vbCrLf)

        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Fetching data from RechargeParam " & vbCrLf)
        End Try

    End Sub

    ''' <summary>
    ''' Copies RechargeParamSetting in Channel order, turning source columns 1 to 5 into 0 or 1
    ''' flags before each insert.
    ''' </summary>
    Private Sub RechargeParamSetting()
        Dim Counter As Object = 0
        Try
            ''''------ For RechargeParamSetting

            Dim MySqlComm As MySqlCommand

            Dim OleDBComm As OleDbCommand
            Dim OleDBReader_member As OleDbDataReader

            MySqlComm = New MySqlCommand("truncate table RechargeParamSetting", MySqlCon)

            OleDBComm = New OleDbCommand("select * from RechargeParamSetting order by Channel", OledbCon)
            OleDBReader_member = OleDBComm.ExecuteReader
            MySqlComm.ExecuteNonQuery()

            While OleDBReader_member.Read()

                ' Locals declared in a loop body keep their values across iterations in VB, but
                ' every branch below assigns each flag on every row, so nothing carries over.
                Dim Yes, No, YesNo, PassNameEmpty, PassEmpty As Object

                Try

                    ' Any value not equal to "False" becomes 1. The flag names don't follow target
                    ' order: source columns 1 to 5 go to target positions 2 to 6 in source order.
                    If OleDBReader_member(1) = "False" Then
                        PassNameEmpty = 0
                    Else
                        PassNameEmpty = 1
                    End If

                    If OleDBReader_member(2) = "False" Then
                        No = 0
                    Else
                        No = 1
                    End If

                    If OleDBReader_member(3) = "False" Then
                        YesNo = 0
                    Else
                        YesNo = 1
                    End If

                    If OleDBReader_member(4) = "False" Then
                        PassEmpty = 0
                    Else
                        PassEmpty = 1
                    End If

                    If OleDBReader_member(5) = "False" Then
                        Yes = 0
                    Else
                        Yes = 1
                    End If

                    ' Only 0 or 1 is ever concatenated into this SQL. PassNameEmpty alone is
                    ' quoted, so the second column receives '0' or '1' as text. For example, a row
                    ' (X, True, False, True, False, True) yields values (@p0,'1',0,1,0,1).
                    MySqlComm = New MySqlCommand("insert into RechargeParamSetting values (@p0,'" & PassNameEmpty & "'," & No & "," & YesNo & "," & PassEmpty & "," & Yes & ")", MySqlCon)
                    MySqlComm.Parameters.AddWithValue("@p0", CStr(OleDBReader_member(0)))
                    MySqlComm.ExecuteNonQuery()

                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Inserting data into RechargeParamSetting " & vbCrLf)
                End Try

                Counter = Counter + 1

            End While

            OleDBReader_member.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Rows Inserted into RechargeParamSetting " & vbCrLf)

        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Fetching data from RechargeParamSetting " & vbCrLf)
        End Try

    End Sub

    ''' <summary>
    ''' Copies Reprocess in ChannelId order, mapping three source columns to "0" or "1" and filling
    ''' nine fixed target columns with constants, for 17 values per insert.
    ''' </summary>
    Private Sub Reprocess()
        Dim Counter As Object = 0
        Try
            ''''------ For Reprocess

            Dim MySqlComm As MySqlCommand

            Dim OleDBComm As OleDbCommand
            Dim OleDBReader_member As OleDbDataReader

            MySqlComm = New MySqlCommand("truncate table Reprocess", MySqlCon)

            OleDBComm = New OleDbCommand("select * from Reprocess order by ChannelId", OledbCon)
            OleDBReader_member = OleDBComm.ExecuteReader
            MySqlComm.ExecuteNonQuery()

            While OleDBReader_member.Read()

                Dim Index As String

                ' These are Strings, so assigning 0 or 1 stores "0" or "1", which the SQL below
                ' wraps in quotes.
                Dim Yes, No As String

                Try

                    If OleDBReader_member(1) = "False" Then
                        Yes = 0
                    Else
                        Yes = 1
                    End If

                    If OleDBReader_member(2) = "False" Then
                        No = 0
                    Else
                        No = 1
                    End If

                    If OleDBReader_member(7) = "False" Then
                        Index = 0
                    Else
                        Index = 1
                    End If

                    ' Target positions are: source column 0, the flags from columns 1 and 2,
                    ' source columns 3 to 6, then '0',1,2 three times for every row, then the
                    ' column 7 flag last, for 1+2+4+9+1 = 17 values. Columns 3 to 6 skip CStr, so
                    ' their parameters keep the source type.
                    MySqlComm = New MySqlCommand("insert into Reprocess values (@p0,'" & Yes & "','" & No & "',@p3,@p4,@p5,@p6,'0',1,2,'0',1,2,'0',1,2,'" & Index & "')", MySqlCon)
                    MySqlComm.Parameters.AddWithValue("@p0", CStr(OleDBReader_member(0)))
                    MySqlComm.Parameters.AddWithValue("@p3", OleDBReader_member(3))
                    MySqlComm.Parameters.AddWithValue("@p4", OleDBReader_member(4))
                    MySqlComm.Parameters.AddWithValue("@p5", OleDBReader_member(5))
                    MySqlComm.Parameters.AddWithValue("@p6", OleDBReader_member(6))
                    MySqlComm.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Inserting data into Reprocess " & vbCrLf)
                End Try

                Counter = Counter + 1

            End While

            OleDBReader_member.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Rows Inserted into Reprocess " & vbCrLf)

        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Fetching data from Reprocess " & vbCrLf)
        End Try

    End Sub

    ''' <summary>
    ''' Copies Settings with no ORDER BY, so the insert order, and the Counter in error messages,
    ''' follow whatever order the source returns.
    ''' </summary>
    Private Sub Settings()
        Dim Counter As Object = 0
        Try
            ''''------ For Settings

            Dim MySqlComm As MySqlCommand

            Dim OleDBComm As OleDbCommand
            Dim OleDBReader_member As OleDbDataReader

            MySqlComm = New MySqlCommand("truncate table Settings", MySqlCon)

            OleDBComm = New OleDbCommand("select * from Settings", OledbCon)
            OleDBReader_member = OleDBComm.ExecuteReader
            MySqlComm.ExecuteNonQuery()

            While OleDBReader_member.Read()


                Try
                    MySqlComm = New MySqlCommand("insert into Settings values (@p0,@p1,@p2)", MySqlCon)
                    MySqlComm.Parameters.AddWithValue("@p0", CStr(OleDBReader_member(0)))
                    MySqlComm.Parameters.AddWithValue("@p1", CStr(OleDBReader_member(1)))
                    ' Column 2 is passed as its raw value rather than through CStr, so a null here
                    ' does not throw, unlike a null in columns 0 or 1.
                    MySqlComm.Parameters.AddWithValue("@p2", OleDBReader_member(2))
                    MySqlComm.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Inserting data into Settings " & vbCrLf)
                End Try

                Counter = Counter + 1

            End While

            OleDBReader_member.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Rows Inserted into Settings " & vbCrLf)

        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Fetching data from Settings " & vbCrLf)
        End Try

    End Sub

    ''' <summary>
    ''' Copies couponentry in autono order, eleven source columns per row, and writes the column 7
    ''' date into the SQL text instead of binding it.
    ''' </summary>
    Private Sub CouponEntry()
        Dim Counter As Object = 0
        Try
            ''''------ For couponentry

            Dim MySqlComm As MySqlCommand

            Dim OleDBComm As OleDbCommand
            Dim OleDBReader_member As OleDbDataReader

            MySqlComm = New MySqlCommand("truncate table couponentry", MySqlCon)

            OleDBComm = New OleDbCommand("select * from couponentry order by autono", OledbCon)
            OleDBReader_member = OleDBComm.ExecuteReader
            MySqlComm.ExecuteNonQuery()

            While OleDBReader_member.Read()

                Dim a1, a2, a3, a4, a5, a6, a7 As String
                Dim a8 As Object

                Dim sourceDate As DateTime

                Try

                    ' Assigning columns 0 to 4 to String variables forces a conversion, so a null
                    ' in any of them throws and skips the row before the insert is built. Columns
                    ' 5 to 7 use ToString, which turns a null into an empty string.
                    a1 = OleDBReader_member(0)
                    a2 = OleDBReader_member(1)
                    a3 = OleDBReader_member(2)
                    a4 = OleDBReader_member(3)
                    a5 = OleDBReader_member(4)
                    a6 = OleDBReader_member(5).ToString()
                    a7 = OleDBReader_member(6).ToString()
                    a8 = OleDBReader_member(7).ToString()

                    ' An empty a8 stays empty, so a row with no date reaches Convert.ToDateTime
                    ' with an empty string. That throws, and the row goes to the catch.
                    If a8 = "" Then
                        a8 = a8.ToString
                    End If

                    Dim Query1 As Object = "insert into couponentry values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,'"

                    ' Convert.ToDateTime parses with the current culture, the same culture whose
                    ' ToString produced a8, so the value survives to the second.
                    sourceDate = Convert.ToDateTime(a8)

                    ' The date becomes a literal in MySQL's yyyy-MM-dd HH:mm:ss form, and HH gives
                    ' 24-hour time, so 2:07:09 PM is written as 14:07:09. There is no @p7;
                    ' numbering resumes at @p8 so each placeholder still matches its source
                    ' column.
                    MySqlComm = New MySqlCommand(Query1 & sourceDate.ToString("yyyy-MM-dd HH:mm:ss") & "',@p8,@p9,@p10)", MySqlCon)
                    ' @p0 and @p8 take the raw column values. Every other parameter is bound as a
                    ' string, either through CStr or through ToString.
                    MySqlComm.Parameters.AddWithValue("@p0", OleDBReader_member(0))
                    MySqlComm.Parameters.AddWithValue("@p1", CStr(OleDBReader_member(1)))
                    MySqlComm.Parameters.AddWithValue("@p2", CStr(OleDBReader_member(2)))
                    MySqlComm.Parameters.AddWithValue("@p3", CStr(OleDBReader_member(3)))
                    MySqlComm.Parameters.AddWithValue("@p4", CStr(OleDBReader_member(4)))
                    MySqlComm.Parameters.AddWithValue("@p5", OleDBReader_member(5).ToString())
                    MySqlComm.Parameters.AddWithValue("@p6", OleDBReader_member(6).ToString())
                    MySqlComm.Parameters.AddWithValue("@p8", OleDBReader_member(8))
                    MySqlComm.Parameters.AddWithValue("@p9", OleDBReader_member(9).ToString())
                    MySqlComm.Parameters.AddWithValue("@p10", OleDBReader_member(10).ToString())
                    MySqlComm.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Inserting data into CouponEntry " & vbCrLf)
                End Try

                Counter = Counter + 1

            End While

            ' As in the other routines, the count logged below includes rows that failed inside
            ' the loop.
            OleDBReader_member.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Rows Inserted into CouponEntry " & vbCrLf)

        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, Counter & " Error while Fetching data from CouponEntry " & vbCrLf)
        End Try

    End Sub

End Class
