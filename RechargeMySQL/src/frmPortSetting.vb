' Edits serial-port settings stored in the comportsetting table, one row per channel keyed by
' comport. Loading fills the combo boxes from the row matching txtchannel1, or from fixed defaults
' when there is no such row. Save writes them back to that channel's row, and Apply copies them to
' every row. All commands run on the shared frmcon connection, which must already be open because
' none of them opens it.
Imports MySql.Data.MySqlClient
Public Class frmPortSetting
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' True only when the load found a stored row for the channel; otherwise the defaults are
    ''' shown.
    ''' </summary>
    Dim foundset As Boolean
    Private Sub frmPortSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        foundset = False
        Dim cmd As New MySqlCommand("select * from comportsetting where comport=@comport ", frmcon)
        cmd.Parameters.AddWithValue("@comport", txtchannel1.Text)
        Dim readdata As MySqlDataReader
        readdata = cmd.ExecuteReader
        If readdata.Read Then
            txtchannel1.Text = readdata.Item("comport")
            cmbbaud.Text = readdata.Item("BaudRate")
            cmbparity.Text = readdata.Item("Parity")
            cmbdatabits.Text = readdata.Item("DataBits")
            cmbstopbits.Text = readdata.Item("StopBits")
            cmbhandshake.Text = readdata.Item("HndShake")
            foundset = True
        End If
        ' The reader is closed before anything else runs, because a MySQL connection allows only
        ' one open reader at a time and later commands on frmcon would fail.
        readdata.Close()
        If foundset = False Then
            cmbbaud.Text = 115200
            cmbparity.Text = "0:Parity.None"
            cmbdatabits.Text = 8
            cmbstopbits.Text = "1:StopBits.One"
            cmbhandshake.Text = "2:Handshake.RequestToSend"
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        ' Updates the row for this channel; when the load fell back to defaults, there is none yet.
        Dim cmd As New MySqlCommand("update comportsetting set baudrate=@baudrate,parity=@parity,databits=@databits,stopbits=@stopbits,hndshake=@hndshake where Comport=@comport", frmcon)
        cmd.Parameters.AddWithValue("@baudrate", cmbbaud.Text)
        cmd.Parameters.AddWithValue("@parity", cmbparity.Text)
        cmd.Parameters.AddWithValue("@databits", cmbdatabits.Text)
        cmd.Parameters.AddWithValue("@stopbits", cmbstopbits.Text)
        cmd.Parameters.AddWithValue("@hndshake", cmbhandshake.Text)
        cmd.Parameters.AddWithValue("@comport", txtchannel1.Text)
        ' A channel without a row yet gets one.
        If cmd.ExecuteNonQuery() = 0 Then
            ' The insert names no columns, so the table's column order must match this list; it
            ' reuses the parameters already added for the update.
            cmd.CommandText = "insert into comportsetting values (@comport,@baudrate,@parity,@databits,@stopbits,@hndshake)"
            cmd.ExecuteNonQuery()
        End If
        MsgBox("Record saved", , "Save")
    End Sub

    Private Sub cmdapply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdapply.Click
        ' With no WHERE clause this writes the shown settings into every channel's row, and it
        ' adds nothing when the table is empty.
        Dim cmd As New MySqlCommand("update comportsetting set baudrate=@baudrate,parity=@parity,databits=@databits,stopbits=@stopbits,hndshake=@hndshake ", frmcon)
        cmd.Parameters.AddWithValue("@baudrate", cmbbaud.Text)
        cmd.Parameters.AddWithValue("@parity", cmbparity.Text)
        cmd.Parameters.AddWithValue("@databits", cmbdatabits.Text)
        cmd.Parameters.AddWithValue("@stopbits", cmbstopbits.Text)
        cmd.Parameters.AddWithValue("@hndshake", cmbhandshake.Text)
        cmd.ExecuteNonQuery()
        MsgBox("Records saved", , "Save")
    End Sub
End Class
