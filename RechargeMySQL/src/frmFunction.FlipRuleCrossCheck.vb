' Caches the rows of the Flip_Recharge_Rule_Cross_Check table in
' Flip_Recharge_Rule_Cross_Check_Dictionary, keyed by the lower-cased service and ser_type joined
' with "+". Flip_Recharge_Rule_Cross_Check loads every row, and
' Update_Flip_Recharge_Rule_Cross_Check refreshes a single service and type pair. Both read
' through the shared frmcon5 connection. Both write any exception to the front of ErrorLogTab
' instead of passing it on.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Web.HttpUtility


Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form


    Sub Flip_Recharge_Rule_Cross_Check()

        Dim cmd As MySqlCommand
        Dim rr As MySqlDataReader = Nothing
        Dim serr As String = ""
        Dim key As String
        Dim apptypee As String = ""
        key = ""


        Try
            ' The rows are sorted by service only, so the load order among types of one service
            ' comes from the database.
            cmd = New MySqlCommand("select * from Flip_Recharge_Rule_Cross_Check order by service", frmcon5)
            rr = cmd.ExecuteReader()
            While (rr.Read())

                serr = LCase(rr("service")).ToString()
                apptypee = LCase(rr("ser_type")).ToString()

                ' For example, service "Airtel" with ser_type "Prepaid" gives the key
                ' "airtel+prepaid".
                key = serr & "+" & apptypee
                ' Removing before Add lets a later row with the same key replace the cached entry
                ' instead of colliding with it.
                Flip_Recharge_Rule_Cross_Check_Dictionary.Remove(key)
                Dim Flip_Rule As New DictFlip_Recharge_Rule_Cross_Check
                Flip_Rule.servicee = LCase(rr("service")).ToString()
                Flip_Rule.ser_typee = LCase(rr("ser_type")).ToString()
                Flip_Rule.Amountt = rr("Amount").ToString()
                Flip_Rule.activee = rr("active").ToString()
                Flip_Recharge_Rule_Cross_Check_Dictionary.Add(key, Flip_Rule)
            End While
            rr.Close()
        Catch ex As Exception
            ' Both inserts go at position 0, so the separator ends up above the newest timestamped
            ' message.
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        Finally
            ' Closes a reader that an exception left open, so frmcon5 can run later commands.
            If rr IsNot Nothing AndAlso Not rr.IsClosed Then rr.Close()
        End Try

    End Sub

    Sub Update_Flip_Recharge_Rule_Cross_Check(ByVal ser As String, ByVal apptype As String)

        Dim cmd As MySqlCommand
        Dim rr As MySqlDataReader
        Dim key As String = ""
        Dim serr As String = ""
        Dim apptypee As String = ""


        Try

            cmd = New MySqlCommand("select * from Flip_Recharge_Rule_Cross_Check where service=@service and ser_type=@ser_type", frmcon5)
            ' Nothing becomes an empty string, so the query still runs.
            cmd.Parameters.AddWithValue("@service", If(ser, ""))
            cmd.Parameters.AddWithValue("@ser_type", If(apptype, ""))
            rr = cmd.ExecuteReader()
            ' Only the first matching row is used. With no match, any existing cached entry is
            ' left unchanged.
            If rr.Read() Then

                serr = LCase(rr("service")).ToString()
                apptypee = LCase(rr("ser_type")).ToString()

                key = serr & "+" & apptypee
                Flip_Recharge_Rule_Cross_Check_Dictionary.Remove(key)
                Dim Flip_Rule As New DictFlip_Recharge_Rule_Cross_Check
                Flip_Rule.servicee = LCase(rr("service")).ToString()
                Flip_Rule.ser_typee = LCase(rr("ser_type")).ToString()
                Flip_Rule.Amountt = rr("Amount").ToString()
                Flip_Rule.activee = rr("active").ToString()
                Flip_Recharge_Rule_Cross_Check_Dictionary.Add(key, Flip_Rule)
            End If

            rr.Close()
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & ex.Message & ex.StackTrace & vbNewLine)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try

    End Sub


End Class
