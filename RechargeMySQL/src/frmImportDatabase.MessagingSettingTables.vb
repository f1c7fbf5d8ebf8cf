' Copies six settings tables from an Access database, read through OledbCon, into MySQL tables of
' the same names on MySqlCon, replacing whatever those tables held. Every method follows the same
' steps: open an Access reader over the whole table sorted by its application column, truncate the
' MySQL table, insert each row through a parameterised command, then write a count to txt_log.
' Both connections are shared form state and must already be open. Each method touches only its
' own pair of tables, so the methods can run in any order. Every message is prepended to txt_log,
' so the newest entry is at the top.
Imports MySql.Data.MySqlClient

Partial Public Class frmImportDatabase
    Inherits System.Windows.Forms.Form

    'MYSQL DATABASE CONNECTION
    'MS ACCESS DATABASE CONNECTION

#Region "PREUSSD SETTING"
    ''' <summary>
    ''' Replaces the MySQL preussdsetting rows with the Access rows and turns the sixth column into
    ''' 0 or 1 on the way. No exception leaves this method; every failure becomes a line in txt_log
    ''' instead.
    ''' </summary>
    Private Sub PreUssdsettting()
        ' Counts rows read from Access, whether or not their insert succeeded, and both log
        ' messages print it. Example: 10 rows read with 2 failed inserts gives two error lines
        ' carrying those rows' positions, then a final "10 Rows Inserted" line.
        Dim i = 0
        Dim cmd As MySqlCommand
        Try
            'reading ussd database from mdb database
            Dim selectcmd As OleDb.OleDbCommand
            ' Select * returns columns in the Access table's order, and the insert below names no
            ' columns, so the first six columns of both tables must be in the same order.
            selectcmd = New OleDb.OleDbCommand("select * from preussdsetting order by UssdApplication", OledbCon)
            ' ExecuteReader needs OledbCon to be open; if it throws, the outer catch logs a fetch
            ' error with i still 0, and the truncate never runs.
            Dim reader As OleDb.OleDbDataReader = selectcmd.ExecuteReader
            ' The truncate runs after the Access select has succeeded, so a failed select leaves
            ' the MySQL table as it was. In MySQL a truncate commits at once and cannot be rolled back.
            cmd = New MySqlCommand("truncate table preussdsetting", MySqlCon)
            Try
                cmd.ExecuteNonQuery()
            Catch
                ' The reader is closed before the error is passed on to the outer catch, which
                ' logs it as a fetch error.
                reader.Close()
                Throw
            End Try
            ' Each row has its own try, so a failed insert is logged and the loop carries on with
            ' the next row.
            While reader.Read
                'inserting to mysql database
                Try
                    Dim [boolean] As Object
                    ' A value that compares equal to the text "False" becomes 0 and any other
                    ' value becomes 1, so the MySQL column gets a numeric flag, not a word.
                    If reader(5) = "False" Then [boolean] = CInt(0) Else [boolean] = CInt(1)
                    cmd = New MySqlCommand("insert into preussdsetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    ' Joining with an empty string turns each field into text, so every parameter
                    ' is sent as a string and converting it to the column type is left to the
                    ' server.
                    cmd.Parameters.AddWithValue("@p0", "" & reader(0))
                    cmd.Parameters.AddWithValue("@p1", "" & reader(1))
                    cmd.Parameters.AddWithValue("@p2", "" & reader(2))
                    cmd.Parameters.AddWithValue("@p3", "" & reader(3))
                    cmd.Parameters.AddWithValue("@p4", "" & reader(4))
                    ' The flag is sent as the text "0" or "1".
                    cmd.Parameters.AddWithValue("@p5", "" & [boolean])
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Insert at position 0 prepends. The separator goes in first and the message
                    ' then lands above it, so each entry reads message first, separator second.
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    ' Here i is the zero-based position of the failing row in the sorted Access
                    ' result.
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into PreUssdSetting " & vbNewLine)
                End Try
                i += 1
            End While
            reader.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            ' The count includes rows whose insert failed, so it equals rows read, not rows
            ' stored.
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into PreUssdSetting " & vbNewLine)
        Catch ex As Exception
            ' Reached when the select, the truncate or a read fails. i then holds how many rows
            ' were handled before the failure.
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from PreUssdSetting " & vbNewLine)
        End Try
    End Sub
#End Region

#Region "PREUSSD STK SETTING"
    ''' <summary>
    ''' Does the same copy as PreUssdsettting for preussdstksetting, including the 0/1 conversion of
    ''' the sixth column and the same counting and logging.
    ''' </summary>
    Private Sub PreUssdStksettting()
        Dim i = 0
        Dim cmd As MySqlCommand
        Try
            ' The command is only built here. It runs after the Access reader has opened, so a
            ' failed select leaves the MySQL table untouched.
            cmd = New MySqlCommand("truncate table preussdstksetting", MySqlCon)
            'reading ussd database from mdb database
            Dim selectcmd As OleDb.OleDbCommand
            selectcmd = New OleDb.OleDbCommand("select * from preussdstksetting order by UssdApplication", OledbCon)
            Dim reader As OleDb.OleDbDataReader = selectcmd.ExecuteReader
            ' A MySQL truncate commits at once, so if the loop below stops partway, the table
            ' keeps only the rows inserted so far.
            cmd.ExecuteNonQuery()
            While reader.Read
                'inserting to mysql database
                Try
                    Dim [boolean] As Object
                    ' Maps the sixth column the same way as in PreUssdsettting: equal to "False"
                    ' gives 0, anything else gives 1.
                    If reader(5) = "False" Then [boolean] = CInt(0) Else [boolean] = CInt(1)
                    ' cmd is reused for each row's insert once the truncate has run, and a new
                    ' command each time starts with an empty parameter list.
                    cmd = New MySqlCommand("insert into preussdstksetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", "" & reader(0))
                    cmd.Parameters.AddWithValue("@p1", "" & reader(1))
                    cmd.Parameters.AddWithValue("@p2", "" & reader(2))
                    cmd.Parameters.AddWithValue("@p3", "" & reader(3))
                    cmd.Parameters.AddWithValue("@p4", "" & reader(4))
                    cmd.Parameters.AddWithValue("@p5", "" & [boolean])
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into PreUssdStkSetting " & vbNewLine)
                End Try
                i += 1
            End While
            reader.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into PreUssdStkSetting " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from PreUssdStkSetting " & vbNewLine)
        End Try
    End Sub
#End Region

#Region "SIM SETTING"
    ''' <summary>
    ''' Copies Simsetting ordered by SimApplication, sending all six columns through as text with no
    ''' conversion.
    ''' </summary>
    Private Sub Simsettting()
        Dim i = 0
        Dim cmd As MySqlCommand
        Try
            ' The table is emptied once the select has opened, so a failed select leaves it as it was.
            cmd = New MySqlCommand("truncate table Simsetting", MySqlCon)
            'reading ussd database from mdb database
            Dim selectcmd As OleDb.OleDbCommand
            selectcmd = New OleDb.OleDbCommand("select * from Simsetting order by SimApplication", OledbCon)
            Dim reader As OleDb.OleDbDataReader = selectcmd.ExecuteReader
            ' Emptying happens only after ExecuteReader returns, so the Access table must exist
            ' and be readable before any MySQL data is lost.
            cmd.ExecuteNonQuery()
            While reader.Read
                'inserting to mysql database
                Try
                    cmd = New MySqlCommand("insert into Simsetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", "" & reader(0))
                    cmd.Parameters.AddWithValue("@p1", "" & reader(1))
                    cmd.Parameters.AddWithValue("@p2", "" & reader(2))
                    cmd.Parameters.AddWithValue("@p3", "" & reader(3))
                    cmd.Parameters.AddWithValue("@p4", "" & reader(4))
                    ' Unlike the two pre-USSD methods, the sixth column goes over as its own text
                    ' form, with no 0/1 mapping.
                    cmd.Parameters.AddWithValue("@p5", "" & reader(5))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into SimSetting " & vbNewLine)
                End Try
                ' Counts the row even when its insert failed, so the final message reports rows
                ' read.
                i += 1
            End While
            reader.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into SimSetting " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from SimSetting " & vbNewLine)
        End Try
    End Sub
#End Region

#Region "SMS SETTING"
    ''' <summary>
    ''' Copies smssetting ordered by SmsApplication, with all six columns passed through as text.
    ''' </summary>
    Private Sub Smssettting()
        Dim i = 0
        Dim cmd As MySqlCommand
        Try
            ' The table is emptied once the select has opened, so a failed select leaves it as it was.
            cmd = New MySqlCommand("truncate table smssetting", MySqlCon)
            'reading ussd database from mdb database
            Dim selectcmd As OleDb.OleDbCommand
            ' The order by names SmsApplication, so an Access table without that column fails here
            ' and the MySQL table is left as it was.
            selectcmd = New OleDb.OleDbCommand("select * from smssetting order by SmsApplication", OledbCon)
            Dim reader As OleDb.OleDbDataReader = selectcmd.ExecuteReader
            cmd.ExecuteNonQuery()
            While reader.Read
                'inserting to mysql database
                Try
                    cmd = New MySqlCommand("insert into smssetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", "" & reader(0))
                    cmd.Parameters.AddWithValue("@p1", "" & reader(1))
                    cmd.Parameters.AddWithValue("@p2", "" & reader(2))
                    cmd.Parameters.AddWithValue("@p3", "" & reader(3))
                    cmd.Parameters.AddWithValue("@p4", "" & reader(4))
                    cmd.Parameters.AddWithValue("@p5", "" & reader(5))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into SmsSetting " & vbNewLine)
                End Try
                ' Also the position printed in the next row's error message if that row's insert
                ' fails.
                i += 1
            End While
            reader.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into SmsSetting " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from SmsSetting " & vbNewLine)
        End Try
    End Sub
#End Region

#Region "USSD SETTING"
    ''' <summary>
    ''' Copies ussdsetting ordered by UssdApplication, with the same steps and logging as the other
    ''' pass-through methods.
    ''' </summary>
    Private Sub Ussdsettting()
        Dim i = 0
        Dim cmd As MySqlCommand
        Try
            ' The table is emptied once the select has opened, so a failed select leaves it as it was.
            cmd = New MySqlCommand("truncate table ussdsetting", MySqlCon)
            'reading ussd database from mdb database
            Dim selectcmd As OleDb.OleDbCommand
            selectcmd = New OleDb.OleDbCommand("select * from ussdsetting order by UssdApplication", OledbCon)
            Dim reader As OleDb.OleDbDataReader = selectcmd.ExecuteReader
            cmd.ExecuteNonQuery()
            While reader.Read
                'inserting to mysql database
                Try
                    cmd = New MySqlCommand("insert into ussdsetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", "" & reader(0))
                    cmd.Parameters.AddWithValue("@p1", "" & reader(1))
                    cmd.Parameters.AddWithValue("@p2", "" & reader(2))
                    cmd.Parameters.AddWithValue("@p3", "" & reader(3))
                    cmd.Parameters.AddWithValue("@p4", "" & reader(4))
                    cmd.Parameters.AddWithValue("@p5", "" & reader(5))
                    ' A failure here is caught per row, logged with its position, and the loop
                    ' goes on to the next Access row.
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into UssdSetting " & vbNewLine)
                End Try
                i += 1
            End While
            reader.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into UssdSetting " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from UssdSetting " & vbNewLine)
        End Try
    End Sub
#End Region

#Region "USSD STK SETTING"
    ''' <summary>
    ''' Copies ussdstksetting from six Access columns into a wider MySQL table, filling the extra
    ''' columns with fixed values.
    ''' </summary>
    Private Sub UssdStksettting()
        Dim i = 0
        Dim cmd As MySqlCommand
        Try
            ' The table is emptied once the select has opened, so a failed select leaves it as it was.
            cmd = New MySqlCommand("truncate table ussdstksetting", MySqlCon)
            'reading ussd database from mdb database
            Dim selectcmd As OleDb.OleDbCommand
            selectcmd = New OleDb.OleDbCommand("select * from ussdstksetting order by UssdApplication", OledbCon)
            Dim reader As OleDb.OleDbDataReader = selectcmd.ExecuteReader
            cmd.ExecuteNonQuery()
            While reader.Read
                'inserting to mysql database
                Try
                    ' The MySQL row takes ten values in column order: six from Access, then three
                    ' '*' strings and a 0 that are the same on every row, since the Access table
                    ' has nothing to fill them from.
                    cmd = New MySqlCommand("insert into ussdstksetting values (@p0,@p1,@p2,@p3,@p4,@p5,'*','*','*',0)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", "" & reader(0))
                    cmd.Parameters.AddWithValue("@p1", "" & reader(1))
                    cmd.Parameters.AddWithValue("@p2", "" & reader(2))
                    cmd.Parameters.AddWithValue("@p3", "" & reader(3))
                    cmd.Parameters.AddWithValue("@p4", "" & reader(4))
                    cmd.Parameters.AddWithValue("@p5", "" & reader(5))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into UssdStkSetting " & vbNewLine)
                End Try
                ' Rows that failed to insert are still counted, so the summary can be higher than
                ' the number of rows stored.
                i += 1
            End While
            reader.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into UssdStkSetting " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from UssdStkSetting " & vbNewLine)
        End Try
    End Sub
#End Region

#Region "YAHOO SETTING"
    ''' <summary>
    ''' Copies yahoosetting with all six columns passed through as text. Its Access table is sorted
    ''' by SmsApplication, as in Smssettting.
    ''' </summary>
    Private Sub Yahoosettting()
        Dim i = 0
        Dim cmd As MySqlCommand
        Try
            ' The table is emptied once the select has opened, so a failed select leaves it as it was.
            cmd = New MySqlCommand("truncate table yahoosetting", MySqlCon)
            'reading ussd database from mdb database
            Dim selectcmd As OleDb.OleDbCommand
            selectcmd = New OleDb.OleDbCommand("select * from yahoosetting order by SmsApplication", OledbCon)
            Dim reader As OleDb.OleDbDataReader = selectcmd.ExecuteReader
            ' The truncate follows the reader opening here too, so a select error is logged as a
            ' fetch error and the MySQL rows survive.
            cmd.ExecuteNonQuery()
            While reader.Read
                'inserting to mysql database
                Try
                    cmd = New MySqlCommand("insert into yahoosetting values (@p0,@p1,@p2,@p3,@p4,@p5)", MySqlCon)
                    cmd.Parameters.AddWithValue("@p0", "" & reader(0))
                    cmd.Parameters.AddWithValue("@p1", "" & reader(1))
                    cmd.Parameters.AddWithValue("@p2", "" & reader(2))
                    cmd.Parameters.AddWithValue("@p3", "" & reader(3))
                    cmd.Parameters.AddWithValue("@p4", "" & reader(4))
                    cmd.Parameters.AddWithValue("@p5", "" & reader(5))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into YahooSetting " & vbNewLine)
                End Try
                i += 1
            End While
            reader.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            ' Prepended last, so this summary line sits above the separator and any per-row error
            ' lines from this method.
            txt_log.Text = txt_log.Text.Insert(0, i & " Rows Inserted into YahooSetting " & vbNewLine)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbNewLine)
            ' i tells how far the copy got before the failure: 0 means the select or truncate
            ' failed before any row was read.
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from YahooSetting " & vbNewLine)
        End Try
    End Sub
#End Region

End Class
