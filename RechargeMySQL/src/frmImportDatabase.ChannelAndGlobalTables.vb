' Copies seven configuration tables from an Access database, read through OledbCon, into MySQL
' tables of the same names on MySqlCon, with one private method per table. Each method opens an
' ordered Access reader, then truncates the MySQL table, then inserts each row read with a new
' parameterized command. The parameters @p0, @p1 and so on follow the Access column positions,
' because most inserts name no columns. A failed row is logged and skipped, while a failure in
' opening, truncating or reading ends that method with one log entry. All methods share the two
' connections, which must already be open, and prepend to txt_log, so the newest entry shows
' first.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class frmImportDatabase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies Cominfo from Access to MySQL. The target is emptied once the Access read has opened,
    ''' so a failure after the truncate leaves it empty or partly filled.
    ''' </summary>
    Private Sub cominfo()
        ' count is the number of rows read so far. It rises after every row whether or not its
        ' insert worked, so in a per-row error it is the zero-based index of the failing row.
        Dim count As Object = 0
        Try
            'truncate  table

            Dim mysqlcmd As New MySqlCommand("truncate table Cominfo", MySqlCon)
            ' MySQL commits TRUNCATE at once and cannot roll it back, so it runs only once the
            ' Access read has opened.
            'select from oleDb Database

            Dim comInfocmd As New OleDbCommand("select * from Cominfo order by Channel", OledbCon)
            Dim ComInforeader As OleDbDataReader = comInfocmd.ExecuteReader
            mysqlcmd.ExecuteNonQuery()

            ' The per-row Try lets one bad row be logged and skipped without stopping the copy of
            ' the rest.
            While ComInforeader.Read
                'MySqlDb Insert
                Dim InboundCarrier As String
                ' These flags are declared String but are assigned the integers 0 or 1, so they
                ' reach MySQL as "0" or "1".
                Dim Outbound_Carrier As String
                Dim Enable_Addrange As String
                Dim Rejaction_2digit As String
                Dim Pre_Paid As String
                Try

                    ' Columns 6, 7, 8, 9 and 12 are flags: a value that compares equal to "False"
                    ' becomes "0", and any other value becomes "1".
                    If ComInforeader(6) = "False" Then
                        InboundCarrier = 0
                    Else
                        InboundCarrier = 1

                    End If

                    If ComInforeader(7) = "False" Then

                        Outbound_Carrier = 0
                    Else
                        Outbound_Carrier = 1

                    End If

                    If ComInforeader(8) = "False" Then

                        Rejaction_2digit = 0
                    Else
                        Rejaction_2digit = 1
                    End If

                    If ComInforeader(9) = "False" Then
                        Enable_Addrange = 0
                    Else
                        Enable_Addrange = 1
                    End If

                    If ComInforeader(12) = "False" Then

                        Pre_Paid = 0
                    Else
                        Pre_Paid = 1
                    End If
                    ' No column list is given, so the MySQL Cominfo table must have 18 columns in
                    ' this order: the 14 values from Access, then four columns that are always set
                    ' to '0'.
                    mysqlcmd = New MySqlCommand("insert into Cominfo values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,'0','0','0','0') ", MySqlCon)
                    ' The position in this array sets the parameter name. Columns 0-4, 10, 11 and
                    ' 13 go through ToString, so an Access null becomes an empty string, while
                    ' column 5 is passed as read. Each flag goes back to the position of the
                    ' column it came from; for example, column 8 fills @p8.
                    Dim values() As Object = {ComInforeader(0).ToString(), ComInforeader(1).ToString(), ComInforeader(2).ToString(), ComInforeader(3).ToString(), ComInforeader(4).ToString(), ComInforeader(5), InboundCarrier, Outbound_Carrier, Rejaction_2digit, Enable_Addrange, ComInforeader(10).ToString(), ComInforeader(11).ToString(), Pre_Paid, ComInforeader(13).ToString()}
                    For col As Integer = 0 To values.Length - 1
                        mysqlcmd.Parameters.AddWithValue("@p" & col, values(col))
                    Next
                    mysqlcmd.ExecuteNonQuery()
                Catch ex As Exception

                    'here insert items in log

                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
                    ' The two Insert(0) calls put the message above its separator line. If the
                    ' third row fails, the log shows "2 Error while Inserting data into ComInfo"
                    ' and the exception text, followed by the dashes.
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into ComInfo " & ex.Message & vbCrLf)
                End Try
                ' For example, with 5 rows read and 2 inserts failing, the final message still
                ' reads "5 Rows Inserted into Cominfo".
                count = count + 1
            End While
            ComInforeader.Close()

            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into Cominfo " & vbCrLf)
        Catch ex As Exception
            ' This catch is reached when opening the reader, truncating or reading fails.
            ' ex.Message is not written here, and count shows how many rows were read before the
            ' failure, or 0 if the reader never opened.
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from ComInfo " & vbCrLf)
        End Try
    End Sub
    ''' <summary>
    ''' Copies Comportsetting, ordered by Comport, into a six-column MySQL table, in the same order
    ''' of steps as cominfo.
    ''' </summary>
    Private Sub comportsettting()
        Dim count As Object = 0
        Try
            'truncate  table

            Dim mysqlcmd As New MySqlCommand("truncate table Comportsetting", MySqlCon)
            'select from oleDb Database

            Dim comInfocmd As New OleDbCommand("select * from Comportsetting order by Comport", OledbCon)
            ' Opening the reader before truncating means that a missing or unreadable Access table
            ' ends the method with the MySQL table untouched.
            Dim ddl As OleDbDataReader = comInfocmd.ExecuteReader
            mysqlcmd.ExecuteNonQuery()

            While ddl.Read

                Try

                    ' A new command per row starts with an empty Parameters collection. Reusing
                    ' one command would add a second @p0 each time unless it were cleared.
                    mysqlcmd = New MySqlCommand("insert into Comportsetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    ' Columns 1 and 3 keep their Access type, and a null there stays DBNull. The
                    ' other four become strings.
                    Dim values() As Object = {ddl(0).ToString(), ddl(1), ddl(2).ToString(), ddl(3), ddl(4).ToString(), ddl(5).ToString()}
                    For col As Integer = 0 To values.Length - 1
                        mysqlcmd.Parameters.AddWithValue("@p" & col, values(col))
                    Next
                    mysqlcmd.ExecuteNonQuery()

                Catch ex As Exception

                    'here insert items in log

                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data to ComPortSetting " & ex.Message & vbCrLf)
                End Try
                count = count + 1
            End While
            ddl.Close()

            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into ComPortSetting " & vbCrLf)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from ComPortSetting " & vbCrLf)
        End Try
    End Sub
    ''' <summary>
    ''' Copies all six columns of fbsetting as strings, ordered by SmsApplication.
    ''' </summary>
    Private Sub fbsettting()
        Dim count As Object = 0
        Try
            'truncate  table

            Dim mysqlcmd As New MySqlCommand("truncate table fbsetting", MySqlCon)
            'select from oleDb Database

            Dim Sqlcmd As New OleDbCommand("select * from fbsetting order by SmsApplication", OledbCon)
            Dim ddl As OleDbDataReader = Sqlcmd.ExecuteReader
            mysqlcmd.ExecuteNonQuery()

            While ddl.Read

                Try

                    mysqlcmd = New MySqlCommand("insert into fbsetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    ' The fixed bounds 0 To 5 read exactly six Access columns. A source with fewer
                    ' makes every row fail in the per-row handler, and any extra columns are
                    ' ignored.
                    For col As Integer = 0 To 5
                        mysqlcmd.Parameters.AddWithValue("@p" & col, ddl(col).ToString())
                    Next
                    mysqlcmd.ExecuteNonQuery()
                Catch ex As Exception

                    'here insert items in log

                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into FbSetting " & ex.Message & vbCrLf)
                End Try
                count = count + 1
            End While
            ddl.Close()

            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into FbSetting " & vbCrLf)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from FbSetting " & vbCrLf)
        End Try
    End Sub


    ''' <summary>
    ''' Copies Globalservice ordered by service: seven columns, the first two as strings and columns
    ''' 2 to 6 as read.
    ''' </summary>
    Private Sub GlobalSerivce()
        Dim count As Object = 0
        Try
            'truncate  table

            Dim mysqlcmd As New MySqlCommand("truncate table Globalservice", MySqlCon)
            'select from oleDb Database

            Dim Sqlcmd As New OleDbCommand("select * from Globalservice order by service", OledbCon)
            Dim ddl As OleDbDataReader = Sqlcmd.ExecuteReader
            mysqlcmd.ExecuteNonQuery()

            While ddl.Read

                Try

                    mysqlcmd = New MySqlCommand("insert into Globalservice values (@p0,@p1,@p2,@p3,@p4,@p5,@p6)", MySqlCon)
                    ' Columns 2 to 6 are passed without ToString, so their Access types and nulls
                    ' are handed straight to the MySQL parameters.
                    Dim values() As Object = {ddl(0).ToString(), ddl(1).ToString(), ddl(2), ddl(3), ddl(4), ddl(5), ddl(6)}
                    For col As Integer = 0 To values.Length - 1
                        mysqlcmd.Parameters.AddWithValue("@p" & col, values(col))
                    Next
                    mysqlcmd.ExecuteNonQuery()
                Catch ex As Exception

                    'here insert items in log

                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into GlobalSerivce " & ex.Message & vbCrLf)
                End Try
                count = count + 1
            End While
            ddl.Close()

            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into GlobalService " & vbCrLf)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from GlobalSerivce " & vbCrLf)
        End Try
    End Sub


    ''' <summary>
    ''' Copies only the key and value columns of Globalsettings, ordered by keyname.
    ''' </summary>
    Private Sub GlobalSettings()
        Dim count As Object = 0
        Try
            'truncate  table

            Dim mysqlcmd As New MySqlCommand("truncate table Globalsettings", MySqlCon)
            'select from oleDb Database

            Dim Sqlcmd As New OleDbCommand("select * from Globalsettings order by keyname", OledbCon)
            Dim ddl As OleDbDataReader = Sqlcmd.ExecuteReader
            mysqlcmd.ExecuteNonQuery()

            While ddl.Read

                Try

                    ' Access column 0 is not copied. Columns 1 and 2 fill KeyName and Val, and the
                    ' loop starts at 1 so that the parameter names @p1 and @p2 match this SQL. Any
                    ' other MySQL columns get their defaults.
                    mysqlcmd = New MySqlCommand("insert into Globalsettings (KeyName,Val) values (@p1,@p2)", MySqlCon)
                    For col As Integer = 1 To 2
                        mysqlcmd.Parameters.AddWithValue("@p" & col, ddl(col).ToString())
                    Next
                    mysqlcmd.ExecuteNonQuery()
                Catch ex As Exception

                    'here insert items in log

                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into GlobalSettings " & ex.Message & vbCrLf)
                End Try
                count = count + 1
            End While
            ddl.Close()

            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into GlobalSettings " & vbCrLf)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from GlobalSettings " & vbCrLf)
        End Try
    End Sub
    ''' <summary>
    ''' Copies all six columns of Gtalksetting as strings, ordered by SmsApplication, in the same
    ''' shape as fbsettting.
    ''' </summary>
    Private Sub Gtalksettting()
        Dim count As Object = 0
        Try
            'truncate  table

            Dim mysqlcmd As New MySqlCommand("truncate table Gtalksetting", MySqlCon)
            'select from oleDb Database

            Dim Sqlcmd As New OleDbCommand("select * from Gtalksetting order by SmsApplication", OledbCon)
            Dim ddl As OleDbDataReader = Sqlcmd.ExecuteReader
            mysqlcmd.ExecuteNonQuery()

            While ddl.Read

                Try

                    mysqlcmd = New MySqlCommand("insert into Gtalksetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    ' As in fbsettting, exactly six Access columns are read by position, and each
                    ' null becomes an empty string.
                    For col As Integer = 0 To 5
                        mysqlcmd.Parameters.AddWithValue("@p" & col, ddl(col).ToString())
                    Next
                    mysqlcmd.ExecuteNonQuery()
                Catch ex As Exception

                    'here insert items in log

                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into GtalkSetting " & ex.Message & vbCrLf)
                End Try
                count = count + 1
            End While
            ddl.Close()

            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into GtalkSetting " & vbCrLf)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from GtalkSetting " & vbCrLf)
        End Try
    End Sub
    ''' <summary>
    ''' Copies MessageParser, ordered by service, into the lowercase messageparser table as ten
    ''' string columns.
    ''' </summary>
    Private Sub MessageParser()
        Dim count As Object = 0
        Try
            'truncate  table

            Dim mysqlcmd As New MySqlCommand("truncate table messageparser", MySqlCon)
            'select from oleDb Database

            Dim Sqlcmd As New OleDbCommand("select * from MessageParser order by service", OledbCon)
            Dim ddl As OleDbDataReader = Sqlcmd.ExecuteReader
            mysqlcmd.ExecuteNonQuery()

            While ddl.Read

                Try

                    mysqlcmd = New MySqlCommand("insert into messageparser values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)", MySqlCon)
                    ' The bounds 0 To 9 must match the ten placeholders above. A source row with
                    ' fewer columns fails and is logged with its index.
                    For col As Integer = 0 To 9
                        mysqlcmd.Parameters.AddWithValue("@p" & col, ddl(col).ToString())
                    Next
                    mysqlcmd.ExecuteNonQuery()
                Catch ex As Exception

                    'here insert items in log

                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
                    txt_log.Text = txt_log.Text.Insert(0, count & " Error while Inserting data into Message Parser " & ex.Message & vbCrLf)
                End Try
                count = count + 1
            End While
            ddl.Close()

            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            ' This message has the same form as in the other methods, so its count includes rows
            ' whose insert failed.
            txt_log.Text = txt_log.Text.Insert(0, count & " Rows Inserted into Message Parser " & vbCrLf)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" + vbCrLf)
            txt_log.Text = txt_log.Text.Insert(0, count & " Error while Fetching data from Message Parser " & vbCrLf)
        End Try
    End Sub

End Class
