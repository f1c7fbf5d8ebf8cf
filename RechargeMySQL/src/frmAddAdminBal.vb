' Adds a typed amount to the Admin user's balance. One click reads the first Admin row's name and
' balance, writes a credit row to CrDrDetail with opening and closing balances, then passes the
' amount to CreditWithBalance.
Imports MySql.Data.MySqlClient
Public Class frmAddAdminBal
    Dim CrDrAuto As Integer
    Dim username As String
    Dim CrOBal, CrCBal, DrOBal, DrCBal, curbal As Decimal
    Private Sub btnAddBal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBal.Click
        Dim cmd2 As New MySqlCommand("select UName,balance from userinfo where TypeName='Admin' ", frmcon1)
        Dim reader2 As MySqlDataReader = cmd2.ExecuteReader
        Try

        If reader2.Read Then
            username = reader2("UName")
            curbal = CDec(reader2("balance"))

            ' Only the credit side moves: with a stored balance of 500 and 200 entered, the credit
            ' opening is 500, the credit closing is 700, and both debit values are 0.
            DrOBal = 0 : DrCBal = 0 : CrOBal = curbal : CrCBal = CDec(curbal + txtbal.Text)
            CrDrAuto = FindNextNo("CrDrDetail")
            ' Uses the second connection because reader2 still holds the first one open.
            Dim cmd As New MySqlCommand("Insert into CrDrDetail values(@CrDrAuto,'-','Cash','Balance',@Amount,@UName,'-',@CrOBal,@CrCBal,@DrOBal,@DrCBal,'Manually','127.0.0.1',@EntryDate,'*','*','*')", frmcon2)
            cmd.Parameters.AddWithValue("@CrDrAuto", CrDrAuto)
            cmd.Parameters.AddWithValue("@Amount", txtbal.Text)
            cmd.Parameters.AddWithValue("@UName", username)
            cmd.Parameters.AddWithValue("@CrOBal", CStr(CrOBal))
            cmd.Parameters.AddWithValue("@CrCBal", CStr(CrCBal))
            cmd.Parameters.AddWithValue("@DrOBal", CStr(DrOBal))
            cmd.Parameters.AddWithValue("@DrCBal", CStr(DrCBal))
            cmd.Parameters.AddWithValue("@EntryDate", Now.ToString("yyyy-MM-dd HH:mm:ss"))
            cmd.ExecuteNonQuery()

            ObjFunction.CreditWithBalance(username, "Balance", "", CDec(txtbal.Text), "", 0)
            MsgBox("Balance Added")
        End If
        Finally
        ' Runs even if the insert fails, which frees frmcon1.
        reader2.Close()
        End Try
    End Sub
End Class
