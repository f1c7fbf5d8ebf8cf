' Maintains the generalresponse table, whose rows map a keyword to a channel number and an API
' source, through a grid and three text boxes. The form switches between a browse state and an
' editing state through EnableText and EnableButton. Add or Edit sets context, which Save reads to
' choose an insert, blocked by checkAlready when the keyword exists, or an update keyed on
' keyword. Clicking a grid row in browse state loads it into the boxes for Edit and Delete, and
' completed actions reload the grid through ShowGrid.
Imports MySql.Data.MySqlClient

Public Class frmGeneralApiResponseSeeting

    ''' <summary>
    ''' Holds "Add" or "Edit"; Save treats any value other than "Add" as an update.
    ''' </summary>
    Dim context As String
    Dim pos As Integer
    ''' <summary>
    ''' Reset to False before checkAlready, which sets it True when the keyword already exists; Save
    ''' inserts only while it stays False.
    ''' </summary>
    Dim flag As Boolean
    ''' <summary>
    ''' ShowGrid builds this adapter when it is Nothing and drops it after each fill, so every call
    ''' queries with a fresh adapter.
    ''' </summary>
    Dim da1 As MySqlDataAdapter

    Sub EnableText(ByVal enable As Boolean)
        txtKeyWord.Enabled = enable
        txtApiFrom.Enabled = enable
        txtChannelNo.Enabled = enable

    End Sub

    ''' <summary>
    ''' True gives the browse state and False the editing state; Save and Cancel always take the
    ''' opposite value of Add, Edit and Delete.
    ''' </summary>
    Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable

    End Sub

    Sub ClearText()
        txtKeyWord.Clear()
        txtApiFrom.Clear()
        txtChannelNo.Clear()

    End Sub

    Private Sub ShowGrid()

        Try
            Dim dt As New DataTable
            If da1 Is Nothing Then
                da1 = New MySqlDataAdapter("select * from generalresponse order by keyword", frmcon1)
            End If
            da1.Fill(dt)
            ' For example, a fill returning 12 rows shows "12 Records".
            lblcount.Text = dt.Rows.Count & " Records"
            dgsim.DataSource = dt
            da1.Dispose()
            da1 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub frmGeneralApiResponseSeeting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowGrid()
            EnableText(False)
            EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCls.Click
        Me.Close()
    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"

        EnableText(True)
        EnableButton(False)
        ClearText()
        txtKeyWord.Focus()

    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        If txtKeyWord.Text <> "" Then
            context = "Edit"

            EnableText(True)
            EnableButton(False)
            ' The keyword is what the update matches on, so it stays locked while editing.
            txtKeyWord.Enabled = False

            txtApiFrom.Focus()
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try

            ' An empty keyword ends Save without a message and leaves the form in the editing
            ' state.
            If txtKeyWord.Text <> "" Then
                If context = "Add" Then
                    flag = False
                    checkAlready()
                    If Not flag Then
                        ' With no column list, the values must follow the table's column order:
                        ' keyword, channelno, apifrom.
                        Dim cmd As New MySqlCommand("insert into generalresponse values (@keyword,@channelno,@apifrom)", frmcon1)
                        cmd.Parameters.AddWithValue("@keyword", txtKeyWord.Text)
                        cmd.Parameters.AddWithValue("@channelno", txtChannelNo.Text)
                        cmd.Parameters.AddWithValue("@apifrom", txtApiFrom.Text)
                        cmd.ExecuteNonQuery()
                        MsgBox("Record Saved", MsgBoxStyle.OkOnly, "Insert Record")
                    Else
                        ' Leaving here keeps the boxes open so the user can change the duplicate
                        ' keyword.
                        Exit Sub
                    End If


                Else
                    Dim cmd As New MySqlCommand("update generalresponse set  channelno=@channelno,Apifrom = @apifrom where keyword=@keyword ", frmcon1)
                    cmd.Parameters.AddWithValue("@channelno", txtChannelNo.Text)
                    cmd.Parameters.AddWithValue("@apifrom", txtApiFrom.Text)
                    cmd.Parameters.AddWithValue("@keyword", txtKeyWord.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Record Updated", MsgBoxStyle.OkOnly, "Update Record")
                End If

            Else
                Exit Sub
            End If

            ClearText()
            EnableText(False)
            EnableButton(True)
            ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, , "Error")
        End Try
    End Sub
    Sub checkAlready()

        Dim myCmd As New MySqlCommand("select * from generalresponse where keyword=@keyword", frmcon1)
        myCmd.Parameters.AddWithValue("@keyword", txtKeyWord.Text)
        Dim myReader As MySqlDataReader
        ' The reader is closed before returning, so the insert in Save can run on the same
        ' connection.
        myReader = myCmd.ExecuteReader()

        If myReader.Read() Then
            flag = True
            MsgBox("Record Already Exist.", MsgBoxStyle.OkOnly, "Exist")
        End If

        myReader.Close()
    End Sub

    Private Sub dgsim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsim.Click
        ' Save is disabled only in the browse state, so clicks during Add or Edit never overwrite
        ' what is being typed.
        If cmdsave.Enabled = False Then
            pos = dgsim.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Cells are read by position: column 0 is keyword, 1 is channelno and 2 is apifrom.
            txtKeyWord.Text = dgsim.Item(pos, 0).ToString
            txtApiFrom.Text = dgsim.Item(pos, 2).ToString
            txtChannelNo.Text = dgsim.Item(pos, 1).ToString

        End If
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ClearText()
        EnableText(False)
        EnableButton(True)
        ShowGrid()
        Label1.Focus()
    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click

        Try

            If txtKeyWord.Text = "" Then Exit Sub
            ' Delete opens its own connection from ConStr rather than using frmcon1.
            Using cn1 As New MySqlConnection
            If cn1.State = ConnectionState.Closed Then
                cn1.ConnectionString = ConStr
                cn1.Open()
            End If
            Dim cmd As New MySqlCommand("delete from generalresponse where keyword=@keyword", cn1)
            cmd.Parameters.AddWithValue("@keyword", txtKeyWord.Text)
            Dim DR As MySqlDataReader
            DR = cmd.ExecuteReader()
            MsgBox("Record Deleted", MsgBoxStyle.OkOnly, "Delete Record")
            ClearText()
            ' The buttons are left in the browse state, since Delete never changes them.
            ShowGrid()
            cn1.Close()
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        End Try

    End Sub
End Class
