' Loads the InputChannel value from the GlobalSettings table into the text box when the form
' opens, and saves it back when the button is pressed. The click handler uses the connection that
' Load opened through Connect. After a successful save, it opens a new main form and hides this
' one.
Imports MySql.Data.MySqlClient
Public Class frmInputChannel
    Dim com As MySqlCommand
    Dim dr As MySqlDataReader

    Private Sub frmInputChannel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call Connect()
            com = New MySqlCommand("select Val from GlobalSettings where KeyName='InputChannel' ", frmcon)
            dr = com.ExecuteReader


            If dr.Read Then
                txtInputChannel.Text = dr("Val").ToString
            Else
                txtInputChannel.Text = ""
            End If
            ' The reader must be closed so that the same connection can run the update and insert
            ' commands later, because it cannot run another command while a reader is open.
            dr.Close()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub btnInputChannel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputChannel.Click
        Try
            ' Empty text only shows a prompt, so nothing is saved and this form stays open.
            If txtInputChannel.Text <> "" Then


                ' The shared value is set before the database write, so it keeps the new text even
                ' if the write throws.
                InputChannel = txtInputChannel.Text
                ' With no InputChannel row, the update changes nothing, so the row is inserted instead.
                com = New MySqlCommand("Update GlobalSettings  set  Val = @Val where KeyName='InputChannel'", frmcon)
                com.Parameters.AddWithValue("@Val", txtInputChannel.Text)
                If com.ExecuteNonQuery() = 0 Then
                    com = New MySqlCommand("Insert into GlobalSettings (KeyName, Val) values ('InputChannel', @Val)", frmcon)
                    com.Parameters.AddWithValue("@Val", txtInputChannel.Text)
                    com.ExecuteNonQuery()
                End If
                MainForm = New frmMain
                MainForm.Show()
                Me.Hide()
            Else
                MsgBox("Enter Channel Number.")
            End If
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace)

        End Try
    End Sub
End Class
