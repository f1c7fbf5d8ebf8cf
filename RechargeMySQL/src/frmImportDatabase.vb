' Replaces the contents of the MySQL ChannelBalance table with the rows of the ChannelBalance
' table read through OleDb. The rows are loaded into memory, the MySQL table is emptied, and each
' row is then inserted separately, so one bad row does not stop the rest. Results are logged to
' txt_log with the newest entries first. Both connections must already be open, because this code
' never opens or closes them.
Imports Microsoft.Office.Interop
Imports System
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Partial Public Class frmImportDatabase
    Dim MySqlCon As New MySqlConnection
    Dim OledbCon As OleDbConnection

    Dim txtlog As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub channelbalance()
        ' i is the zero-based index of the row being attempted, used in the error messages, while
        ' inserted counts only successful rows.
        Dim i As Object = 0
        Dim inserted As Integer = 0
        Try
            ' The Access rows are read in full before truncation, so a failed read leaves the MySQL table intact.
            Dim SqlCommand1 As OleDbCommand = New OleDbCommand("select * from ChannelBalance order by ChannelId", OledbCon)
            Dim table1 As New DataTable()
            Using reader0 As OleDbDataReader = SqlCommand1.ExecuteReader
                table1.Load(reader0)
            End Using
            Dim mycommand As New MySqlCommand("truncate table ChannelBalance", MySqlCon)
            mycommand.ExecuteNonQuery()
            Dim reader1 As DataTableReader = table1.CreateDataReader()
            While reader1.Read
                Try
                    ' Each source row must have at least 11 columns, in MySQL column order; a row
                    ' with fewer columns throws here and is logged as a failed row.
                    mycommand = New MySqlCommand("insert into ChannelBalance values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10) ", MySqlCon)
                    For col As Integer = 0 To 10
                        mycommand.Parameters.AddWithValue("@p" & col, reader1(col))
                    Next
                    mycommand.ExecuteNonQuery()
                    inserted = inserted + 1

                Catch ex As Exception
                    ' Both lines insert at position 0, so the message ends up above its separator
                    ' line.
                    txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)

                    txt_log.Text = txt_log.Text.Insert(0, i & " Error while Inserting data into ChannelBalance " & vbCrLf)
                End Try
                i = i + 1
            End While
            reader1.Close()
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)

            txt_log.Text = txt_log.Text.Insert(0, inserted & " Rows Inserted into ChannelBalance " & vbCrLf)
        Catch ex As Exception
            txt_log.Text = txt_log.Text.Insert(0, "----------------------------------------------------------------------------------------" & vbCrLf)

            ' An error from the truncate also lands here, with i still 0.
            txt_log.Text = txt_log.Text.Insert(0, i & " Error while Fetching data from ChannelBalance " & vbCrLf)
        End Try
    End Sub

End Class
