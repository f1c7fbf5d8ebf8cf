' Copies four tables (offersettings, quantum, rechargetable and surplus) from the OLE DB source on
' OledbCon into same-named MySQL tables on MySqlCon. Each routine opens a reader on the source,
' truncates the target, and then inserts every source row by position with a parameterised
' command. A failed row is logged and skipped without stopping the copy. Progress and errors are
' prepended to txt_log, so the newest entry sits at the top. The routines share only the two
' connections and the log, and each touches its own table.
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports MySql.Data.MySqlClient
Partial Public Class frmImportDatabase
    Inherits System.Windows.Forms.Form

#Region "Offer Settings"
    ''' <summary>
    ''' Replaces the whole offersettings target with the source's first three columns, read in
    ''' simapplication order. The insert names no columns, so source columns 0 to 2 must line up
    ''' with the target's column order.
    ''' </summary>
    Private Sub OfferSettings()
        Dim i = 0
        Try
            ' Both connections must already be open. The target is emptied once the source query has
            ' opened, so a rerun never duplicates rows.
            Dim OSDeletecmd As MySqlCommand = New MySqlCommand("truncate table offersettings", MySqlCon)
            Dim OSdbcmd As OleDbCommand = New OleDbCommand("select * from offersettings order by simapplication", OledbCon)
            Dim OSdbread As OleDbDataReader = OSdbcmd.ExecuteReader()
            OSDeletecmd.ExecuteNonQuery()
            While OSdbread.Read()
                Try
                    Dim OSInsertcmd As MySqlCommand = New MySqlCommand("insert into offersettings values (@p0,@p1,@p2)", MySqlCon)
                    For p As Integer = 0 To 2
                        ' Concatenating with an empty string turns each value into text, and a
                        ' DBNull source value becomes an empty string.
                        OSInsertcmd.Parameters.AddWithValue("@p" & p, OSdbread(p) & "")
                    Next
                    OSInsertcmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' The separator is inserted first and the message is then inserted above it,
                    ' so each entry reads message then separator at the top of the log.
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into OfferSettings " & vbNewLine)
                End Try
                ' i counts rows read, including rows whose insert failed. The final "Rows
                ' Inserted" figure can therefore exceed the rows actually written: 10 rows read
                ' with 2 failures still reports 10.
                i += 1
            End While
            OSdbread.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into OfferSettings " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            ' i is the number of rows read before the failure. It is 0 if the truncate or select
            ' failed. A failed select leaves the target table as it was.
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from OfferSettings " & vbNewLine)
        End Try
    End Sub
#End Region
#Region "Quantum"
    ''' <summary>
    ''' Follows the same truncate-then-copy pattern with eight columns read in ServiceApplication
    ''' order. The target is emptied only after the source reader has opened.
    ''' </summary>
    Private Sub Quantum()
        Dim i = 0
        Try
            Dim Qtmdeletecmd As MySqlCommand = New MySqlCommand("truncate table quantum", MySqlCon)
            Dim Qtmcmd As OleDbCommand = New OleDbCommand("select * from quantum order by ServiceApplication", OledbCon)
            Dim Qtmread As OleDbDataReader = Qtmcmd.ExecuteReader()
            Qtmdeletecmd.ExecuteNonQuery()
            While Qtmread.Read()
                Try
                    Dim Qtminsertcmd As MySqlCommand = New MySqlCommand("insert into quantum values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)", MySqlCon)
                    For p As Integer = 0 To 7
                        Qtminsertcmd.Parameters.AddWithValue("@p" & p, Qtmread(p) & "")
                    Next
                    Qtminsertcmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into Quantum " & vbNewLine)
                End Try
                i += 1
            End While
            Qtmread.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into Quantum " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from Quantum " & vbNewLine)
        End Try
    End Sub
#End Region
#Region "RechargeTable"
    ''' <summary>
    ''' Copies 26 columns in whatever order the source returns them, since the select has no ORDER
    ''' BY. The two date columns are rewritten in a fixed text format before the insert.
    ''' </summary>
    Private Sub RechargeTable()
        Dim i = 0
        Dim objSync As New Object
        Try
            Dim RTdeletecmd As MySqlCommand = New MySqlCommand("truncate table rechargetable", MySqlCon)
            Dim RTdbcmd As OleDbCommand = New OleDbCommand("select * from rechargetable", OledbCon)
            Dim RTdbread As OleDbDataReader = RTdbcmd.ExecuteReader()
            RTdeletecmd.ExecuteNonQuery()
            While RTdbread.Read()
                Try
                    ' The due date in column 19 is converted before anything else in the row. A
                    ' value that cannot be converted throws into the row-level catch, so that row
                    ' is logged and skipped.
                    Dim duedate As Date = Convert.ToDateTime(RTdbread(19))
                    SyncLock objSync
                        Dim RTInsertcmd As MySqlCommand = New MySqlCommand("insert into rechargetable values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16,@p17,@p18,@p19,@p20,@p21,@p22,@p23,@p24,@p25)", MySqlCon)
                        For p As Integer = 0 To 25
                            RTInsertcmd.Parameters.AddWithValue("@p" & p, RTdbread(p) & "")
                        Next
                        ' The loop above bound columns 13 and 19 as text in the current culture's
                        ' format. These lines overwrite them with the fixed 24-hour "yyyy-MM-dd
                        ' HH:mm:ss" form, so a time of 2:05 PM becomes 14:05:00. An unconvertible
                        ' column 13 also throws here and skips the row.
                        RTInsertcmd.Parameters("@p13").Value = Convert.ToDateTime(RTdbread(13)).ToString("yyyy-MM-dd HH:mm:ss")
                        RTInsertcmd.Parameters("@p19").Value = duedate.ToString("yyyy-MM-dd HH:mm:ss")
                        ' The timeout is in seconds, so 14400 allows each single-row insert up to
                        ' four hours.
                        RTInsertcmd.CommandTimeout = 14400
                        RTInsertcmd.ExecuteNonQuery()
                    End SyncLock
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into RechargeTable " & vbNewLine)
                End Try
                i += 1
            End While
            RTdbread.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into RechargeTable " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from RechargeTable " & vbNewLine)
        End Try
    End Sub
#End Region
#Region "Surplus"
    ''' <summary>
    ''' Copies the nine surplus columns in User order. The three flag columns at positions 3, 4 and
    ''' 8 are translated to 0 or 1 instead of being copied as text.
    ''' </summary>
    Private Sub SurPlus()
        Dim i = 0
        Try
            Dim dbDeleteCmd As MySqlCommand = New MySqlCommand("truncate table surplus", MySqlCon)
            Dim dbcmd As OleDbCommand = New OleDbCommand("select * from surplus order by User", OledbCon)
            Dim dbread As OleDbDataReader = dbcmd.ExecuteReader()
            dbDeleteCmd.ExecuteNonQuery()
            While dbread.Read()
                Try
                    ' These are declared as String, so the integer assignments below store "0" or
                    ' "1".
                    Dim AllowF31, AllowF9, AllowSMS As String
                    ' Only a value that compares equal to "False" yields 0. Any other value,
                    ' including "True", yields 1.
                    If dbread(3) = "False" Then
                        AllowF31 = 0
                    Else
                        AllowF31 = 1
                    End If

                    If dbread(4) = "False" Then
                        AllowF9 = 0
                    Else
                        AllowF9 = 1
                    End If

                    If dbread(8) = "False" Then
                        AllowSMS = 0
                    Else
                        AllowSMS = 1
                    End If

                    ' Columns 0 to 2 and 5 to 7 pass through as text, while positions 3, 4 and 8
                    ' take the translated flags. The parameter order must match the target table's
                    ' column order.
                    Dim sCmdInsert As MySqlCommand = New MySqlCommand("insert into surplus values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8)", MySqlCon)
                    sCmdInsert.Parameters.AddWithValue("@p0", dbread(0) & "")
                    sCmdInsert.Parameters.AddWithValue("@p1", dbread(1) & "")
                    sCmdInsert.Parameters.AddWithValue("@p2", dbread(2) & "")
                    sCmdInsert.Parameters.AddWithValue("@p3", AllowF31)
                    sCmdInsert.Parameters.AddWithValue("@p4", AllowF9)
                    sCmdInsert.Parameters.AddWithValue("@p5", dbread(5) & "")
                    sCmdInsert.Parameters.AddWithValue("@p6", dbread(6) & "")
                    sCmdInsert.Parameters.AddWithValue("@p7", dbread(7) & "")
                    sCmdInsert.Parameters.AddWithValue("@p8", AllowSMS)
                    sCmdInsert.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into SurPlus " & vbNewLine)
                End Try
                i += 1
            End While
            ' The reader is closed only after every row has been attempted, and the summary count
            ' is logged after that.
            dbread.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into SurPlus " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from SurPlus " & vbNewLine)
        End Try
    End Sub

#End Region
End Class
