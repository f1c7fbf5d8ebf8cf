Imports MySql.Data.MySqlClient
Public Class frmOfferSettings
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the most recent command built by Save or Delete; each of those handlers replaces it
    ''' with a new one.
    ''' </summary>
    Dim com As MySqlCommand
    ''' <summary>
    ''' Save sets this to False before calling checkAlready, which sets it to True when a row with
    ''' the same simapplication already exists, so the insert runs only while it is still False.
    ''' </summary>
    Private flag As Boolean
    Private pos As Integer
    ''' <summary>
    ''' context is set to "Add" or "Edit" by the Add and Edit buttons; Save inserts when it is "Add"
    ''' and updates in every other case.
    ''' </summary>
    Private context, s As String
    Dim da1 As MySqlDataAdapter = New MySqlDataAdapter
    Dim da2 As MySqlDataAdapter = New MySqlDataAdapter

    Public Sub EnableText(ByVal enable As Boolean)
        txtshortcode.Enabled = enable
        cmbsimapp.Enabled = enable
        txtoffer.Enabled = enable

    End Sub
    ''' <summary>
    ''' Switches between browse mode (True) and editing mode (False); Save and Cancel always take
    ''' the opposite state of the other buttons, so EnableButton(False) leaves only Save and Cancel
    ''' clickable.
    ''' </summary>
    Public Sub EnableButton(ByVal enable As Boolean)
        cmdadd.Enabled = enable
        cmdedit.Enabled = enable
        cmdsave.Enabled = Not enable
        cmddelete.Enabled = enable
        cmdcancel.Enabled = Not enable
    End Sub
    Public Sub ClearText()
        txtshortcode.Clear()
        cmbsimapp.Text = ""
        txtoffer.Clear()
    End Sub

    ''' <summary>
    ''' Loads the data first, then locks the fields and enables the browse buttons so the form opens
    ''' read-only.
    ''' </summary>
    Private Sub frmOfferSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call ShowGrid()
            Call EnableText(False)
            Call EnableButton(True)
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the grid from offersettings sorted by simapplication, shows the row count, and
    ''' rebinds the combo to the Service column of GlobalService; both adapters are created afresh
    ''' here and disposed after filling.
    ''' </summary>
    Private Sub ShowGrid()
        Try
            Dim dt As New DataTable
            Dim dt1 As New DataTable
            Dim dt2 As New DataTable
            da1 = New MySqlDataAdapter("select * from offersettings order by simapplication", frmcon1)
            da1.Fill(dt)
            lblcount.Text = dt.Rows.Count & " Records"
            dgsim.DataSource = dt
            da2 = New MySqlDataAdapter("select Service from GlobalService", frmcon1)
            da2.Fill(dt1)
            cmbsimapp.DataSource = dt1
            cmbsimapp.ValueMember = "Service"
            ' Clears the selection after binding; otherwise the first service would appear already
            ' chosen when the form shows.
            cmbsimapp.SelectedIndex = -1
            da1.Dispose()
            da1 = Nothing
            da2.Dispose()
            da2 = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        context = "Add"
        Call EnableText(True)
        Call EnableButton(False)
        Call ClearText()
        cmbsimapp.Focus()
    End Sub
    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        ' Edit only proceeds once a grid click has filled the combo with an existing key.
        If cmbsimapp.Text <> "" Then
            context = "Edit"
            Call EnableText(True)
            Call EnableButton(False)
            ' The combo is locked because simapplication is the key in the update's where clause;
            ' changing it would update a different row or none.
            cmbsimapp.Enabled = False
            txtoffer.Focus()
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Try

            ' With no service chosen, Save returns and the form stays in editing mode.
            If cmbsimapp.Text <> "" Then
                If context = "Add" Then
                    flag = False
                    checkAlready()
                    ' On a duplicate, checkAlready has already shown its message, and returning
                    ' here keeps the typed values and the editing mode.
                    If Not flag Then
                        ' The insert gives values by position with no column list, so
                        ' offersettings must have exactly these three columns in this order.
                        com = New MySqlCommand("insert into offersettings values (@simapplication,@shortcode,@offer) ", frmcon1)
                        com.Parameters.AddWithValue("@simapplication", cmbsimapp.Text)
                        com.Parameters.AddWithValue("@shortcode", txtshortcode.Text)
                        com.Parameters.AddWithValue("@offer", txtoffer.Text)
                        com.ExecuteNonQuery()
                        MsgBox("Record Saved", vbOKOnly, "Insert Record")
                        ObjFunction.UpdateGetOffer(cmbsimapp.Text)
                        ObjFunction.UpdateGetOfferShortCode(cmbsimapp.Text)
                    Else
                        Exit Sub
                    End If
                Else
                    com = New MySqlCommand("update offersettings set  ShortCode=@shortcode,Offer = @offer where simapplication=@simapplication", frmcon1)
                    com.Parameters.AddWithValue("@shortcode", txtshortcode.Text)
                    com.Parameters.AddWithValue("@offer", txtoffer.Text)
                    com.Parameters.AddWithValue("@simapplication", cmbsimapp.Text)
                    com.ExecuteNonQuery()
                    MsgBox("Record Updated", vbOKOnly, "Update Record")
                    ObjFunction.UpdateGetOffer(cmbsimapp.Text)
                    ObjFunction.UpdateGetOfferShortCode(cmbsimapp.Text)
                End If

            Else
                Exit Sub
            End If
            ' Runs only after a successful insert or update: it returns to browse mode and reloads
            ' the grid.
            Call ClearText()
            Call EnableText(False)
            Call EnableButton(True)
            Call ShowGrid()
            cmdadd.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, "Error")
        End Try

    End Sub
    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click
        Try
            ' Delete opens its own connection from ConStr, which Using closes, while the other
            ' queries use frmcon1.
            Using con As New MySqlConnection
            con.ConnectionString = ConStr
            If con.State = ConnectionState.Closed Then
                con.Open()
            End If

            com = New MySqlCommand("delete from offersettings where simapplication=@simapplication", con)
            com.Parameters.AddWithValue("@simapplication", cmbsimapp.Text)
            com.ExecuteNonQuery()
            End Using
            MsgBox("Record Deleted", vbOKOnly, "Delete Record")
            ' The entries are removed by lowercased service and short code, so this must run
            ' before ClearText empties the fields it reads.
            OfferSettingDictionary.Remove(LCase(cmbsimapp.Text))
            OfferShortCodeDictionary.Remove(LCase(txtshortcode.Text))

            Call ClearText()
            Call ShowGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error in Delete")
        End Try

    End Sub
    ''' <summary>
    ''' Discards any unsaved input and returns to browse mode with fresh data.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Call ClearText()
        Call EnableText(False)
        Call EnableButton(True)
        Call ShowGrid()
        Label1.Focus()
    End Sub
    Private Sub dgsim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgsim.Click
        ' Grid clicks fill the fields only in browse mode (Save disabled), so clicking during Add
        ' or Edit cannot overwrite typed values.
        If cmdsave.Enabled = False Then
            pos = dgsim.CurrentRowIndex
            If pos < 0 Then Exit Sub
            ' Columns 0, 1 and 2 follow the select * column order: service, short code and offer.
            cmbsimapp.Text = dgsim(pos, 0)
            txtshortcode.Text = dgsim(pos, 1)
            txtoffer.Text = dgsim(pos, 2)
        End If
    End Sub
    ''' <summary>
    ''' Only ever sets flag to True, never back to False, so the caller must reset it before each
    ''' check; the reader is closed so frmcon1 is free for the insert that follows.
    ''' </summary>
    Public Sub checkAlready()
        Dim cmd2 As New MySqlCommand("select * from offersettings where simapplication=@simapplication", frmcon1)
        cmd2.Parameters.AddWithValue("@simapplication", cmbsimapp.Text)
        Dim dr As MySqlDataReader = cmd2.ExecuteReader()
        If dr.Read = True Then
            flag = True
            MsgBox("Record Already Exist.", MsgBoxStyle.OkOnly, "Exist")
        End If
        dr.Close()
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
