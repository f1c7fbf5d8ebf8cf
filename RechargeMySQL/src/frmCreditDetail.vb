Imports MySql.Data.MySqlClient

''' <summary>The CreditDetail rows of the user that frmUserSearch put in sqlWelmevia (read, then cleared).</summary>
Public Class frmCreditDetail
    ''' <summary>
    ''' The table name is joined into both the title and the query text, because a table name cannot
    ''' be a query parameter; frmDebitDetail overrides it to show DebitDetail.
    ''' </summary>
    Protected Overridable ReadOnly Property Ledger As String
        Get
            Return "CreditDetail"
        End Get
    End Property

    Private Sub frmDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim user As String = sqlWelmevia
        ' Clearing the value means a later open with no new value queries an empty user name.
        sqlWelmevia = ""
        Text = Ledger & " of " & user
        lblUser.Text = "User : " & user
        Dim table As New DataTable
        ' Rows are listed with the highest AutoNo first.
        Using adp As New MySqlDataAdapter("select * from " & Ledger & " where UserName=@user order by AutoNo desc", ConStr)
            adp.SelectCommand.Parameters.AddWithValue("@user", user)
            adp.Fill(table)
        End Using
        dgvDetail.DataSource = table
    End Sub
End Class
