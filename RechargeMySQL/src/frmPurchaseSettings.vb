' Maintains the PurchaseSettings table of mobile number and keyword pairs through a grid and two
' text boxes. The form switches between a browse mode, where grid clicks load a row into the
' boxes, and an edit mode entered by Add or Edit, where only Save and Cancel are active. Save
' reads the shared context field to choose between insert and update, and every completed action
' reloads the grid. ShowGrid and delete open their own connections from ConStr, while save and the
' duplicate check run on frmcon1 and frmcon2, which must already be open.
Imports System.data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Data
Public Class frmPurchaseSettings
    ''' <summary>
    ''' context is set to "Add" or "Edit" by the buttons and read by save; flag is set only by
    ''' checkAlready; pos holds the grid row last clicked.
    ''' </summary>
    Dim context, s As String
    Dim flag As Boolean
    Dim pos As Integer
    Dim da1 As MySqlDataAdapter
    Private Sub frmPurchaseSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub
    ''' <summary>
    ''' EnableText(False) locks both boxes so browse mode cannot alter the loaded values.
    ''' </summary>
    Sub EnableText(ByVal enable As Boolean)
        txtOperator.Enabled = enable
        txtKeyword.Enabled = enable
    End Sub
    ''' <summary>
    ''' True gives browse mode (add, edit, delete on; save, cancel off) and False gives the inverse,
    ''' so the two groups are never active together.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Sub ClearText()
        txtOperator.Text = ""
        txtKeyword.Clear()
    End Sub

    Private Sub ShowGrid()

        Dim mycon1 As New MySqlConnection
        Try

            mycon1.ConnectionString = ConStr
            If mycon1.State = ConnectionState.Closed Then mycon1.Open()
            Dim ds As New DataTable
            Dim dt As New DataTable

            ' da1 is disposed and cleared after every fill, so this test is always true and each
            ' reload gets a new adapter bound to the new connection.
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select *" & _
                                         " from PurchaseSettings order by MobileNo", mycon1)
            End If


            da1.Fill(ds)

            ' A fresh DataTable per call replaces the grid contents, so three rows show "3
            ' Records".
            Me.lblcount.Text = ds.Rows.Count & " Records"
            Me.dgPurchaseSettings.DataSource = ds
            da1.Dispose()
            da1 = Nothing
            mycon1.Close()
        Catch ex As Exception
            mycon1.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        EnableText(True)
        EnableButton(False)
        ClearText()
        txtOperator.Focus()
    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        ' Edit needs a row already loaded by a grid click; the number box is then locked because
        ' it is the key in the update's WHERE clause.
        If txtOperator.Text = "" Then Exit Sub
        context = "Edit"
        EnableText(True)
        EnableButton(False)
        txtOperator.Enabled = False
        txtKeyword.Focus()
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Dim mycmd As MySqlCommand

        Try
            ' If either box is empty, nothing is written but the form still returns to browse mode
            ' below.
            If Not txtOperator.Text = "" And Not txtKeyword.Text = "" Then
                If context = "Add" Then
                    ' flag is reset first because checkAlready only ever sets it to True.
                    flag = False
                    checkAlready()
                    If flag = False Then
                        mycmd = New MySqlCommand("insert into PurchaseSettings values (@MobileNo,@KeyWord) ", frmcon1)
                        mycmd.Parameters.AddWithValue("@MobileNo", txtOperator.Text)
                        mycmd.Parameters.AddWithValue("@KeyWord", txtKeyword.Text)

                        mycmd.ExecuteNonQuery()
                        MsgBox("Record Saved", , "Insert Record")
                    Else
                        ' Leaving here keeps edit mode, so the user can change the number or
                        ' cancel.
                        Exit Sub
                    End If
                Else
                    ' Any context other than "Add" takes the update path.
                    mycmd = New MySqlCommand("update PurchaseSettings set KeyWord=@KeyWord where MobileNo=@MobileNo  ", frmcon1)
                    mycmd.Parameters.AddWithValue("@KeyWord", txtKeyword.Text)
                    mycmd.Parameters.AddWithValue("@MobileNo", txtOperator.Text)
                    mycmd.ExecuteNonQuery()
                    MsgBox("Record Updated", , "Update Record")
                End If
            End If
            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, , "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Sets flag if any row already has the typed number; closing the reader frees frmcon2 for its
    ''' next command.
    ''' </summary>
    Sub checkAlready()
        Dim mycmd As MySqlCommand
        Dim myreader As MySqlDataReader

        mycmd = New MySqlCommand("select * from PurchaseSettings where MobileNo=@MobileNo  ", frmcon2)
        mycmd.Parameters.AddWithValue("@MobileNo", txtOperator.Text)

        myreader = mycmd.ExecuteReader()
        If myreader.Read Then
            flag = True
            MsgBox("Record Already Exist.", , "Exist")
        End If
        myreader.Close()
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Dim mycmd As MySqlCommand
        Dim mycon1 As MySqlConnection

        Try

            mycon1 = New MySqlConnection
            If mycon1.State = ConnectionState.Closed Then
                mycon1.ConnectionString = ConStr
                mycon1.Open()
            End If

            ' Both fields must match, so a row whose keyword was edited in the box but not saved
            ' is not matched.
            mycmd = New MySqlCommand("delete from PurchaseSettings where MobileNo=@MobileNo and Keyword=@KeyWord ", mycon1)
            mycmd.Parameters.AddWithValue("@MobileNo", txtOperator.Text)
            mycmd.Parameters.AddWithValue("@KeyWord", txtKeyword.Text)
            Dim myreader As MySqlDataReader = mycmd.ExecuteReader()

            MsgBox("Record Deleted", , "Delete Record")
            ClearText()
            ShowGrid()
            mycon1.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "Error in Delete")
        End Try
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    Private Sub dgPurchaseSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgPurchaseSettings.Click
        ' While Save is enabled the user is editing, so grid clicks must not overwrite the boxes.
        If cmdsave.Enabled = True Then
            Exit Sub
        End If
        pos = dgPurchaseSettings.CurrentRowIndex
        If pos < 0 Then Exit Sub
        ' Column 0 is the number and column 1 the keyword, matching the insert's value order.
        txtOperator.Text = dgPurchaseSettings.Item(pos, 0)
        txtKeyword.Text = dgPurchaseSettings.Item(pos, 1)
    End Sub
End Class
