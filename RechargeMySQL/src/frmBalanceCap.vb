' Reads and writes three balance caps, one BalanceCap row per TypeName (Distributor, Dealer,
' User), over the shared connection frmcon1. Load copies each row's Balance into its text box, and
' Save writes each text box back with its own parameterized UPDATE.
Imports MySql.Data.MySqlClient
Public Class frmBalanceCap

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim cmd As New MySqlCommand("update BalanceCap set Balance=@Balance where TypeName='Distributor' ", frmcon1)
            cmd.Parameters.AddWithValue("@Balance", txtDistributor.Text)
            ' The three UPDATEs run one after another with no transaction, so if a later one
            ' throws, the earlier rows stay changed.
            cmd.ExecuteNonQuery()
            Dim cmd1 As New MySqlCommand("update BalanceCap set Balance=@Balance where TypeName='Dealer' ", frmcon1)
            cmd1.Parameters.AddWithValue("@Balance", txtDelaer.Text)
            cmd1.ExecuteNonQuery()
            Dim cmd2 As New MySqlCommand("update BalanceCap set Balance=@Balance where TypeName='User' ", frmcon1)
            cmd2.Parameters.AddWithValue("@Balance", txtUser.Text)
            cmd2.ExecuteNonQuery()
            MsgBox("Record Saved")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmBalanceCap_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim cmd As New MySqlCommand("select Balance from BalanceCap where TypeName='Distributor'", frmcon1)
            Dim dr As MySqlDataReader = cmd.ExecuteReader
            ' If no row matches this TypeName, the text box keeps whatever text it already had.
            If dr.Read() Then
                txtDistributor.Text = dr("Balance").ToString
            End If
            ' Each reader must be closed before the next command runs, because a MySqlConnection
            ' allows only one open reader at a time.
            dr.Close()
            Dim cmd1 As New MySqlCommand("select Balance from BalanceCap where TypeName='Dealer'", frmcon1)
            Dim dr1 As MySqlDataReader = cmd1.ExecuteReader
            If dr1.Read() Then
                txtDelaer.Text = dr1("Balance").ToString
            End If
            dr1.Close()
            Dim cmd2 As New MySqlCommand("select Balance from BalanceCap where TypeName='User'", frmcon1)
            Dim dr2 As MySqlDataReader = cmd2.ExecuteReader
            If dr2.Read() Then
                txtUser.Text = dr2("Balance").ToString
            End If
            dr2.Close()
        Catch ex As Exception
            ' If a query fails part-way, the text boxes after it are left unfilled.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
