Imports System.IO.Ports
Imports System.Threading
Imports MySql.Data.MySqlClient

''' <summary>
''' Starts and stops one channel (ObjThreadStart(i)): reads its cominfo and comportsetting rows, opens the modem
''' on ComPort(i) and hands on what the screens queue for the channel (frmSendSms, frmSmsBalance).
''' </summary>
Public Class ThreadStartClass
    ''' <summary>
    ''' Channel slot: every shared array used here is indexed by it, and "Channel" &amp; index is
    ''' the key for both table lookups.
    ''' </summary>
    Private ReadOnly index As Integer
    ''' <summary>
    ''' Created only for modem channels; it stays Nothing for chat channels, so Stop skips the Join.
    ''' </summary>
    Private worker As Thread
    ''' <summary>
    ''' Set from the cominfo row: modem goes to SmsSend, account and password to the chat reader,
    ''' and account to the logout message in Stop.
    ''' </summary>
    Private modem As String = ""
    Private account As String = ""
    Private password As String = ""

    Public Sub New(ByVal channel As Integer)
        index = channel
    End Sub

    Public Sub Start()
        Try
            Dim portName As String = ""
            Using cn As New MySqlConnection(ConStr1)
                cn.Open()
                Using cmd As New MySqlCommand("select * from cominfo where channel=@channel", cn)
                    cmd.Parameters.AddWithValue("@channel", "Channel" & index)
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        ' With no row, no port or thread is created and thread_flag is left as it
                        ' was.
                        If Not dr.Read Then
                            txtlog(index) = txtlog(index).Insert(0, Now & " No cominfo row for Channel" & index & vbCrLf)
                            Return
                        End If
                        sim_sms(index) = dr("SimSms").ToString
                        ActivateService(index) = dr("SimApp").ToString
                        AllSettingName(index) = dr("SettingName").ToString
                        balancecheck_operator(index) = ActivateService(index)
                        portName = dr("ComPort").ToString
                        modem = dr("Modem").ToString
                        account = dr("Account").ToString
                        password = dr("AccountPassword").ToString
                    End Using
                End Using
                ' Chat channels leave before any SerialPort is made; Return inside the Using
                ' blocks still closes the reader and connection.
                If sim_sms(index) = "Yahoo" Or sim_sms(index) = "Facebook" Then
                    StartChat()
                    Return
                End If
                ' Without a comportsetting row the SerialPort defaults stay: 9600 baud, no parity,
                ' 8 data bits, one stop bit, no handshake.
                ComPort(index) = New SerialPort(portName)
                Using cmd As New MySqlCommand("select * from comportsetting where comport=@channel", cn)
                    cmd.Parameters.AddWithValue("@channel", "Channel" & index)
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        If dr.Read Then
                            ' The settings screen stores "0:Parity.None"-style values: the number is the enum value.
                            ComPort(index).BaudRate = CInt(Val(dr("BaudRate")))
                            ComPort(index).Parity = CInt(Val(dr("Parity")))
                            ComPort(index).DataBits = CInt(Val(dr("DataBits")))
                            ' A value like "1:StopBits.One" gives 1, which is StopBits.One. A
                            ' stored 0 is StopBits.None, which SerialPort rejects, and the Catch
                            ' below logs it.
                            ComPort(index).StopBits = CInt(Val(dr("StopBits")))
                            ComPort(index).Handshake = CInt(Val(dr("HndShake")))
                        End If
                    End Using
                End Using
            End Using
            ' A busy or missing port throws here; the Catch clears thread_flag and leaves
            ' ComPort(index) set but closed, which Stop's IsOpen check allows for.
            ComPort(index).Open()
            SmsBalBool(index) = True
            ' Run's loop tests this flag first, so it must be True before the thread starts.
            thread_flag(index) = True
            worker = New Thread(AddressOf Run)
            worker.IsBackground = True
            worker.Start()
            txtlog(index) = txtlog(index).Insert(0, Now & " Channel" & index & " started on " & portName & vbCrLf)
        Catch ex As Exception
            thread_flag(index) = False
            txtlog(index) = txtlog(index).Insert(0, Now & " Channel" & index & " not started : " & ex.Message & vbCrLf)
        End Try
    End Sub

    ''' <summary>A chat channel: the provider account's bridge, its reader, writer and the queue that fills the inbox.</summary>
    Private Sub StartChat()
        thread_flag(index) = True
        If sim_sms(index) = "Yahoo" Then
            ' The flag is raised before any thread starts, since the reader and queue loops run
            ' only while it is True. The Process, start info and queue slots must exist before the
            ' reader is built: its constructor fills the start info and launches the helper, and
            ' ReadMessage adds to the queue.
            YahooConnect(index) = True
            ObjRunProcessOut(index) = New Process
            ObjRunStarInFo(index) = New ProcessStartInfo
            ArrayListRequestQueueOut(index) = New ArrayList
            ObjYahooReadOut(index) = New YahooReadOut(account, password, index)
            ObjYahooWriteOut(index) = New YahooWriteOut(index)
            ObjProcessQueYahoo(index) = New ProcessQueueOutYahoo(index)
            thr_YahooReadOut(index) = New Thread(AddressOf ObjYahooReadOut(index).ReadMessage) With {.IsBackground = True}
            thr_YahooWriteOut(index) = New Thread(AddressOf ObjYahooWriteOut(index).WriteMessage) With {.IsBackground = True}
            thrProcessQOut(index) = New Thread(AddressOf ObjProcessQueYahoo(index).ProcessQueueOut) With {.IsBackground = True}
            thr_YahooReadOut(index).Start()
            thr_YahooWriteOut(index).Start()
            thrProcessQOut(index).Start()
        Else
            FbConnect(index) = True
            ObjRunProcessOutFb(index) = New Process
            ObjRunStarInFoFb(index) = New ProcessStartInfo
            ArrayListRequestQueueOutFb(index) = New ArrayList
            ObjFbReadOut(index) = New FbReadOut(account, password, index)
            ObjFbWriteOut(index) = New FbWriteOut(index)
            ObjProcessQueFb(index) = New ProcessQueueOutFb(index)
            thr_FbReadOut(index) = New Thread(AddressOf ObjFbReadOut(index).ReadMessage) With {.IsBackground = True}
            thr_FbWriteOut(index) = New Thread(AddressOf ObjFbWriteOut(index).WriteMessage) With {.IsBackground = True}
            thrProcessQOutFb(index) = New Thread(AddressOf ObjProcessQueFb(index).ProcessQueueOut) With {.IsBackground = True}
            thr_FbReadOut(index).Start()
            thr_FbWriteOut(index).Start()
            thrProcessQOutFb(index).Start()
        End If
        txtlog(index) = txtlog(index).Insert(0, Now & " Channel" & index & " started as " & sim_sms(index) & " " & account & vbCrLf)
    End Sub

    ''' <summary>Hands on the SMS that frmSendSms queued and the balance SMS that frmSmsBalance asked for.</summary>
    Private Sub Run()
        Do While thread_flag(index)
            Try
                ' The slot is emptied before sending, so a text goes out once; if SmsSend throws,
                ' the Catch logs it and it is not retried.
                If SendSmsText(index) <> "" AndAlso ObjSendSms IsNot Nothing Then
                    Dim text As String = SendSmsText(index)
                    SendSmsText(index) = ""
                    ObjSendSms.SmsSend(index, text, ActivateService(index), modem)
                End If
                If balancecheck_flag(index) Then
                    balancecheck_flag(index) = False
                    ' Expects "text,number": "BAL,12345" sends "BAL" to 12345. Without a comma
                    ' parts(1) throws, and because the flag is already cleared the request is
                    ' dropped after logging.
                    Dim parts As String() = smsbalancecheck_flagOperator(index).Split(","c)
                    Dim sender As New frmSendSms
                    ' Text mode comes first; the body goes out only after the CRLF ">" prompt, and
                    ' Chr(26), Ctrl-Z, ends it.
                    sender.smsExecuteCommand1(index, "AT+CMGF=1", 100)
                    If sender.smsExecuteCommand1(index, SendCmd & """" & parts(1) & """", 150).Contains(vbCrLf & ">") Then
                        sender.smsExecuteCommand4(index, parts(0) & Chr(26), 300)
                    End If
                End If
            Catch ex As Exception
                txtlog(index) = txtlog(index).Insert(0, Now & " Channel" & index & " : " & ex.Message & vbCrLf)
            End Try
            Thread.Sleep(200)
        Loop
    End Sub

    Public Sub [Stop]()
        ' Run exits on its next check of this flag; Join waits up to 5000 ms for that, and the
        ' port is closed even if the wait times out.
        thread_flag(index) = False
        SmsBalBool(index) = False
        ' Logout is requested through the writer's shared slots, with SentOut set last.
        ' YahooConnect is not cleared here; the reader clears it on the helper's Logout line.
        If YahooConnect(index) Then
            WIdOut(index) = account
            WMessageOut(index) = "Loggout"
            SentOut(index) = True
        End If
        If FbConnect(index) Then
            WIdOutFb(index) = account
            WMessageOutFb(index) = "Loggout"
            SentOutFb(index) = True
        End If
        If worker IsNot Nothing Then worker.Join(5000)
        ' ComPort(index) is Nothing for chat channels.
        If ComPort(index) IsNot Nothing AndAlso ComPort(index).IsOpen Then ComPort(index).Close()
        txtlog(index) = txtlog(index).Insert(0, Now & " Channel" & index & " stopped" & vbCrLf)
    End Sub
End Class
