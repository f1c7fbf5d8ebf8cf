' Maintains SMS templates, which are name and value pairs in the SmsTemplate table, through a grid
' and two text boxes. EnableButton switches the form between a browse state (Add and Edit enabled)
' and an edit state (Save and Cancel enabled). Add and Edit set the context field, and Save
' branches on it. An add first runs checkAlready and inserts only if flag stays False; an edit
' updates the value found by name. Each successful save reloads the grid and calls
' ObjFunction.ChckSmsTemplate.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Public Class frmSmsTemplate
    Dim context As String
    Dim s As String
    Dim query As String
    Dim expquery As String
    Dim str As String
    Dim filename As String
    Dim ext As String
    Dim pos As Integer
    Dim flag As Boolean
    Dim da1 As MySqlDataAdapter

    Private Sub frmSmsTemplate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowGrid()
        EnableButton(True)
    End Sub
    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            ' da1 is reset to Nothing after every fill, so this condition holds on each call and
            ' the adapter and query are rebuilt on every reload.
            If da1 Is Nothing Then
                query = "select * from SmsTemplate order by TemplateName"
                da1 = New MySqlDataAdapter(query, frmcon1)
            End If
            da1.Fill(dt)
            dgTemplate.DataSource = dt
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmdcancel.Enabled = Not enable
    End Sub

    Private Sub dgTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgTemplate.Click
        ' While Save is enabled, an add or edit is in progress, so row clicks are ignored to keep
        ' the text being edited from being overwritten.
        If cmdsave.Enabled = True Then

        Else
            pos = dgTemplate.CurrentRowIndex
            ' A negative index means there is no current row, for example when the grid is empty.
            If pos < 0 Then Exit Sub

            txtTempName.Text = dgTemplate.Item(pos, 0).ToString
            txtValue.Text = dgTemplate.Item(pos, 1).ToString
        End If
    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        txtTempName.Focus()
    End Sub
    Sub EnableText(ByVal enable As Boolean)
        txtTempName.Enabled = enable
        txtValue.Enabled = enable
    End Sub

    Sub ClearText()
        txtTempName.Text = ""
        txtValue.Text = ""
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If txtTempName.Text = "" Then
            MsgBox("Select a template to edit.")
            Exit Sub
        End If
        context = "Edit"
        EnableText(True)
        EnableButton(False)
        ' The name is locked because the update finds its row by TemplateName, so changing the
        ' name would update a different row or none.
        txtTempName.Enabled = False
        txtValue.Focus()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click

        ' context is "Add" only after cmdadd, and every other case takes the update branch.
        If context = "Add" Then
            checkAlready()
            If flag = False Then
                Dim cmd As MySqlCommand
                cmd = New MySqlCommand("insert into SmsTemplate(TemplateName,TemplateValue) values (@TemplateName,@TemplateValue) ", frmcon1)
                cmd.Parameters.AddWithValue("@TemplateName", txtTempName.Text)
                cmd.Parameters.AddWithValue("@TemplateValue", txtValue.Text)
                cmd.ExecuteNonQuery()
                MsgBox("Record Saved", , "Insert Record")
            Else
                ' On a duplicate, the form stays in the edit state so the user can change the name
                ' and save again.
                Exit Sub
            End If
        Else
            Dim cmd As MySqlCommand
            cmd = New MySqlCommand("update SmsTemplate set TemplateValue=@TemplateValue where TemplateName=@TemplateName ", frmcon1)
            cmd.Parameters.AddWithValue("@TemplateValue", txtValue.Text)
            cmd.Parameters.AddWithValue("@TemplateName", txtTempName.Text)
            cmd.ExecuteNonQuery()
            MsgBox("Record Updated", , "Update Record")
        End If
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()

        ' This is reached after an insert or an update, but never after a duplicate exit.
        ObjFunction.ChckSmsTemplate()
    End Sub
    Sub checkAlready()
        flag = False
        Dim objcmd As New MySqlCommand("select * from SmsTemplate where TemplateName=@TemplateName ", frmcon1)
        objcmd.Parameters.AddWithValue("@TemplateName", txtTempName.Text)
        Dim dr As MySqlDataReader = objcmd.ExecuteReader()
        If dr.Read Then
            Dim code As Object = ""
            code = dr("TemplateName")
            flag = False
            ' The match ignores case and trailing spaces, so "Recharge " entered against a stored
            ' "recharge" sets flag.
            If String.Compare(txtTempName.Text.TrimEnd(), code.ToString().TrimEnd(), True) = 0 Then
                MsgBox("Template Name already Exists.")
                flag = True
            End If
        End If
        ' The reader must be closed before cmdsave_Click runs its insert on the same frmcon1
        ' connection.
        dr.Close()
    End Sub
End Class
