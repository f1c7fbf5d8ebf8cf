Imports MySql.Data.MySqlClient

''' <summary>
''' The day in CrDrDate (set by frmPaymentCrossCheck): its balance transfers (CrDrDetail) beside its credit and
''' debit rows of the transfer types, each with its count and sum, so the two sides can be compared.
''' </summary>
Public Class frmTallyCrDr
    Private Sub frmTallyCrDr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim day As String = CStr(CrDrDate)
        Text = "Tally Credit Debit " & day
        Fill(dgvTransfer, lblTransfer, "Transfers", "select AutoNo,UserName,PaymentType,CreditType,Amount,CrName,DrName,CreatedDate from CrDrDetail where date(CreatedDate)=@day and CreditType in ('Balance','Revert') order by AutoNo", day)
        Fill(dgvCredit, lblCredit, "Credits", "select AutoNo,UserName,CreditType,DebitFromUser,Amount,CreatedDate from CreditDetail where date(CreatedDate)=@day and CreditType in ('Balance','Revert') order by AutoNo", day)
        Fill(dgvDebit, lblDebit, "Debits", "select AutoNo,UserName,DebitType,CreditToUser,Amount,CreatedDate from DebitDetail where date(CreatedDate)=@day and DebitType in ('Balance','Revert') order by AutoNo", day)
    End Sub

    Private Sub Fill(ByVal grid As DataGridView, ByVal label As Label, ByVal title As String, ByVal query As String, ByVal day As String)
        Dim table As New DataTable
        Using adp As New MySqlDataAdapter(query, ConStr)
            adp.SelectCommand.Parameters.AddWithValue("@day", day)
            adp.Fill(table)
        End Using
        grid.DataSource = table
        label.Text = title & " : " & table.Rows.Count & " row(s), total " & If(table.Rows.Count = 0, 0, table.Compute("sum(Amount)", ""))
    End Sub
End Class
