''' <summary>
''' A Windows form that reads the stored HTTP port of the 'Port2' row in the portsetting table and
''' lets the user start, stop or restart a RedCorona HTTP server on it. Starting writes the port
''' back to the table, builds a server with a MyHandler1 handler, keeps it in the shared http1 and
''' sets Http_Flag_Json. Button enablement follows that flag, except that both buttons are disabled
''' when SupportSystem is true. Errors are added to the top of ErrorLogTab, newest first.
''' </summary>
Public Class frmHttp
    Public Shared start As DateTime
    Public Shared [stop] As DateTime

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub frmHttp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim conn As New MySql.Data.MySqlClient.MySqlConnection(ConStr)
        Dim cmd As MySql.Data.MySqlClient.MySqlCommand
        Dim dr As MySql.Data.MySqlClient.MySqlDataReader
        If conn.State = ConnectionState.Closed Then
            conn.Open()
        End If

        cmd = New MySql.Data.MySqlClient.MySqlCommand("select httpport from portsetting where portname='Port2'", conn)
        dr = cmd.ExecuteReader

        ' If no 'Port2' row exists, the port box keeps its designer value.
        If dr.Read Then
            txtport.Text = dr("httpport")
        End If
        dr.Close()
        conn.Close()

        If SupportSystem = True Then
            cmdstart.Enabled = False
            cmdstop.Enabled = False
        Else
            ' Start is enabled only while no server is flagged as running, and Stop only while one
            ' is.
            cmdstart.Enabled = Not Http_Flag_Json
            cmdstop.Enabled = Http_Flag_Json
        End If
    End Sub

    Private Sub cmdstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstart.Click
        Try

            portStart()
        Catch ex As Exception
            MsgBox("Error in frmHttp ." & ex.Message)
        End Try
    End Sub
    Public Sub portStart()

        Try
            Dim conn As New MySql.Data.MySqlClient.MySqlConnection(ConStr)
            ' An empty port stops here, before any database write or server creation. The
            ' connection has been created but not yet opened.
            If txtport.Text = "" Then
                MsgBox("Please Enter Port.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

            If conn.State = ConnectionState.Closed Then
                conn.Open()
            End If

            Dim cmd As New MySql.Data.MySqlClient.MySqlCommand("update portsetting set httpport=@httpport where portname='Port2'", conn)
            ' The port is saved exactly as typed, even when it is not numeric.
            cmd.Parameters.AddWithValue("@httpport", txtport.Text)
            cmd.ExecuteNonQuery()

            cmdstart.Enabled = False
            cmdstop.Enabled = True

            ' Val reads only the leading digits, so "8080abc" gives 8080 and "abc" gives 0, which
            ' CInt then converts to the port number.
            http1 = New RedCorona.Net.HttpServer(New RedCorona.Net.Server(CInt(Val(txtport.Text))))
            http1.Handlers.Add(New MyHandler1())
            Http_Flag_Json = True

            conn.Close()
        Catch ex As Exception
            ' On failure, any server http1 still holds is closed, and the buttons and flag go back
            ' to the stopped state.
            If http1 IsNot Nothing Then http1.Server.Close()
            cmdstart.Enabled = True
            cmdstop.Enabled = False
            Http_Flag_Json = False
            ' Each Insert at index 0 puts its text first, so the separator line ends up above the
            ' message it belongs to.
            ErrorLogTab = ErrorLogTab.Insert(0, ("" & Date.Now & " Port Start in frmHttp :" & ex.Message & ex.StackTrace & vbNewLine))
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    ''' <summary>
    ''' This needs http1 to hold a server, or the first Close throws and the exception is only
    ''' logged. The given port is not saved to portsetting.
    ''' </summary>
    Public Sub RestartPort_Json(ByVal port As String)
        Try
            http1.Server.Close()
            Http_Flag_Json = False
            ' This blocks the calling thread for five seconds before the new server is created on
            ' the port.
            System.Threading.Thread.Sleep(5000)
            cmdstart.Enabled = False
            cmdstop.Enabled = True
            http1 = New RedCorona.Net.HttpServer(New RedCorona.Net.Server(CInt(Val(port))))
            http1.Handlers.Add(New MyHandler1())
            Http_Flag_Json = True
        Catch ex As Exception
            ErrorLogTab = ErrorLogTab.Insert(0, ("" & Date.Now & " Port ReStart in FrmHttp:" & ex.Message & ex.StackTrace & vbNewLine))
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
    End Sub

    Private Sub cmdstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdstop.Click
        Try
            ' If no server was ever started, http1 is Nothing, and the resulting exception is
            ' shown in a message box.
            http1.Server.Close()
            cmdstart.Enabled = True
            cmdstop.Enabled = False
            Http_Flag_Json = False

        Catch ex As Exception
            MsgBox("Error in frmHttp." & ex.Message)
        End Try
    End Sub

End Class
