Imports MySql.Data.MySqlClient

''' <summary>One R-offer message setting per service (table offer_commission); a save or delete refreshes Offer_Commission_Dictionary.</summary>
Public Class frmR_Offer_Message_Setting
    ''' <summary>
    ''' Items are added without clearing the combo first, and the grid is filled only after the
    ''' service list has been read.
    ''' </summary>
    Private Sub frmR_Offer_Message_Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Using cn As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand("select Service from GlobalService order by Service", cn)
                cn.Open()
                Using dr As MySqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        cmbService.Items.Add(dr("Service").ToString)
                    End While
                End Using
            End Using
        End Using
        ShowGrid()
    End Sub

    ''' <summary>
    ''' Each call binds a fresh DataTable, so the grid shows the table as it is after each save or
    ''' delete.
    ''' </summary>
    Private Sub ShowGrid()
        Dim table As New DataTable
        Using adp As New MySqlDataAdapter("select * from offer_commission order by Service", ConStr)
            adp.Fill(table)
        End Using
        dgvSetting.DataSource = table
    End Sub

    Private Sub dgvSetting_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvSetting.CellClick
        ' A header click gives RowIndex -1, which is ignored.
        If e.RowIndex < 0 Then Return
        Dim row As DataGridViewRow = dgvSetting.Rows(e.RowIndex)
        ' The cells are read by name, so offer_commission must have Service, Phrase, Grammar and
        ' SenderId columns.
        cmbService.Text = row.Cells("Service").Value.ToString
        txtPhrase.Text = row.Cells("Phrase").Value.ToString
        txtGrammar.Text = row.Cells("Grammar").Value.ToString
        txtSenderId.Text = row.Cells("SenderId").Value.ToString
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If cmbService.Text.Trim = "" Or txtPhrase.Text.Trim = "" Or txtGrammar.Text.Trim = "" Or txtSenderId.Text.Trim = "" Then
            MsgBox("Fill Service, Phrase, Grammar and Sender Id.")
            Exit Sub
        End If
        ' The values are positional, in the order service, phrase, grammar, sender id. A row with
        ' the same key is replaced rather than duplicated.
        Run("replace into offer_commission values (@service,@phrase,@grammar,@senderid)")
        MsgBox("Record Saved")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Only the service box is used here, and the message appears whether or not a row matched.
        Run("delete from offer_commission where Service=@service")
        MsgBox("Record Deleted")
    End Sub

    ''' <summary>
    ''' Binds all four parameters whatever the statement, so both buttons share one path. The
    ''' service update and the grid reload run only if the statement does not throw.
    ''' </summary>
    Private Sub Run(ByVal sql As String)
        Using cn As New MySqlConnection(ConStr)
            Using cmd As New MySqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@service", cmbService.Text.Trim)
                cmd.Parameters.AddWithValue("@phrase", txtPhrase.Text.Trim)
                cmd.Parameters.AddWithValue("@grammar", txtGrammar.Text.Trim)
                cmd.Parameters.AddWithValue("@senderid", txtSenderId.Text.Trim)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ObjFunction.UpdateOffer_Commission(cmbService.Text.Trim)
        ShowGrid()
    End Sub
End Class
