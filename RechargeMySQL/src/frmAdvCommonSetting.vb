Imports MySql.Data.MySqlClient
Public Class frmAdvCommonSetting
    Dim adp As New MySqlDataAdapter
    Dim ds As New DataSet
    Dim cmb As New MySqlCommandBuilder
    Dim pass As String

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A command builder bound to the same SELECT generates the insert, update and delete
        ' commands, so Update writes back the rows edited in the DataSet that RefreshGrid filled.
        adp = New MySqlDataAdapter("select * from GlobalSettings", frmcon1)
        cmb = New MySqlCommandBuilder(adp)
        adp.Update(ds)
        MessageBox.Show("Updated Succesfully")
        ' Reloading also disables Save and Cancel until another cell is clicked.
        RefreshGrid()
        Dim LimitCountVal, PingIntervalVal As Object
        Delay = -1
        ObjFunction.ChckGlobalSettings()
        StatTimerChecked = False
        ' A setting is copied only when its key exists; otherwise the previous LimitCount or
        ' PingInterval value stays.
        If GlobalSettingDict.ContainsKey("LimitCount") Then
            LimitCountVal = GlobalSettingDict("LimitCount")
            ' Vall is read late-bound through Object.
            LimitCount = LimitCountVal.Vall
        End If
        If GlobalSettingDict.ContainsKey("PingInterval") Then
            PingIntervalVal = GlobalSettingDict("PingInterval")
            PingInterval = PingIntervalVal.Vall
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        RefreshGrid()
    End Sub

    Private Sub btnCls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCls.Click
        Me.Close()
    End Sub

    Private Sub frmAdvCommonSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The registry value is compared as the string "False"; any other value or a missing one
        ' hides the label panel.
        Dim x As Object = Application.CommonAppDataRegistry.GetValue("PasswordChange")
        If x = "False" Then
            Panellbl.Visible = True
        Else
            Panellbl.Visible = False
        End If

        Panel1.Show()
        ' The grid stays hidden until the master password is accepted in btnEnter_Click.
        DataGridView1.Visible = False
        btnSave.Enabled = False
        cmdCancel.Enabled = False
    End Sub
    Public Sub RefreshGrid()
        ' Clearing first stops Fill from appending a second copy of every row.
        ds.Clear()
        DataGridView1.DataSource = Nothing
        adp = New MySqlDataAdapter("select * from GlobalSettings", frmcon1)
        adp.Fill(ds)
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns(0).ReadOnly = True
        ' The third column is widened; a table with fewer than three columns throws here.
        With DataGridView1.Columns(2)
            .Width = 635
        End With
        btnSave.Enabled = False
        cmdCancel.Enabled = False
        lblWrong.Visible = False
        Panel1.Visible = False
        ' The adapter is discarded here, so btnSave_Click builds its own.
        adp.Dispose()
        adp = Nothing
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Any cell click enables Save and Cancel, even without an edit.
        btnSave.Enabled = True
        cmdCancel.Enabled = True
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        pass = ""
        pass = Application.CommonAppDataRegistry.GetValue("MasterPword")
        ' When no master password is stored, access is refused.
        If pass IsNot Nothing AndAlso pass = txtPword.Text Then
            Panellbl.Visible = False
            DataGridView1.Visible = True
            RefreshGrid()
        Else
            lblWrong.Text = "Wrong Password"
        End If
    End Sub
End Class
