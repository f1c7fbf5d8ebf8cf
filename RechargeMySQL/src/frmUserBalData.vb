Imports MySql.Data.MySqlClient.MySqlConnection
Imports MySql.Data.MySqlClient.MySqlCommand
Imports MySql.Data.MySqlClient.MySqlException
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports System.collections

''' <summary>
''' Shows the userdata table, newest CreatedDate first, in a grid behind a password, and writes grid
''' edits back to MySQL. The grid stays hidden until the typed password matches the non-empty
''' MasterPword value in the common application-data registry. Clicking any cell enables Save and
''' Cancel, and Cancel reloads the table, dropping edits. RefreshGrid disposes its adapter and sets
''' it to Nothing, so Save builds a fresh one before updating.
''' </summary>
Public Class frmUserBalData
    Private adp As New MySqlDataAdapter
    Private ds As New DataSet
    Private cmb As New MySqlCommandBuilder
    Dim pass As String
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        pass = ""
        pass = CStr(Application.CommonAppDataRegistry.GetValue("MasterPword"))
        ' A missing or empty stored value rejects every entry, including a blank one.
        If Not String.IsNullOrEmpty(pass) AndAlso pass = Me.txtPword.Text Then
            Panellbl.Visible = False
            DataGridView1.Visible = True
            RefreshGrid()
        Else lblWrong.Text = "Wrong Password"
        End If
    End Sub
    Sub RefreshGrid()
        ds.Clear()
        DataGridView1.DataSource = Nothing
        adp = New MySqlDataAdapter("select * from userdata order by CreatedDate desc", frmcon1)
        adp.Fill(ds)
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns(0).ReadOnly = True
        With DataGridView1.Columns(2)
            .Width = 90
        End With
        btnSave.Enabled = False
        cmdCancel.Enabled = False
        lblWrong.Visible = False
        Panel1.Visible = False
        adp.Dispose()
        adp = Nothing
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If adp Is Nothing Then
            adp = New MySqlDataAdapter("select * from userdata order by CreatedDate desc", frmcon1)
        End If
        ' The command builder derives insert, update and delete commands from the adapter's
        ' select, so its text must match the query RefreshGrid used to fill ds.
        cmb = New MySqlCommandBuilder(adp)
        adp.Update(ds)
        MessageBox.Show("Updated Succesfully")
        ' Reloading clears ds and turns Save and Cancel off again until another cell is clicked.
        RefreshGrid()
    End Sub

    Private Sub frmUserBalData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim passstat As Object
        passstat = Application.CommonAppDataRegistry.GetValue("PasswordChange")
        ' Panellbl shows only when the stored value is the text False, and any other value hides
        ' it.
        If passstat = "False" Then
            Panellbl.Visible = True
        Else
            Panellbl.Visible = False
        End If
        Panel1.Show()
        DataGridView1.Visible = False
        btnSave.Enabled = False
        cmdCancel.Enabled = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        RefreshGrid()
    End Sub

    Private Sub btnCls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCls.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        btnSave.Enabled = True
        cmdCancel.Enabled = True
    End Sub

End Class
