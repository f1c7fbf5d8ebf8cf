Imports System.IO.Ports
Imports System.Threading
Imports MySql.Data.MySqlClient

''' <summary>
''' Starts and stops one channel (ObjThreadStart(i)): reads its cominfo and comportsetting rows, opens the modem
''' on ComPort(i) and hands on what the screens queue for the channel (frmSendSms, frmSmsBalance).
''' </summary>
Public Class ThreadStartClass
    Private ReadOnly index As Integer
    Private worker As Thread
    Private modem As String = ""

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
                        If Not dr.Read Then
                            txtlog(index) = txtlog(index).Insert(0, Now & " No cominfo row for Channel" & index & vbCrLf)
                            Return
                        End If
                        sim_sms(index) = dr("SimSms").ToString
                        ActivateService(index) = dr("SimApp").ToString
                        AllSettingName(index) = dr("SettingName").ToString
                        portName = dr("ComPort").ToString
                        modem = dr("Modem").ToString
                    End Using
                End Using
                ComPort(index) = New SerialPort(portName)
                Using cmd As New MySqlCommand("select * from comportsetting where comport=@channel", cn)
                    cmd.Parameters.AddWithValue("@channel", "Channel" & index)
                    Using dr As MySqlDataReader = cmd.ExecuteReader
                        If dr.Read Then
                            ' The settings screen stores "0:Parity.None"-style values: the number is the enum value.
                            ComPort(index).BaudRate = CInt(Val(dr("BaudRate")))
                            ComPort(index).Parity = CInt(Val(dr("Parity")))
                            ComPort(index).DataBits = CInt(Val(dr("DataBits")))
                            ComPort(index).StopBits = CInt(Val(dr("StopBits")))
                            ComPort(index).Handshake = CInt(Val(dr("HndShake")))
                        End If
                    End Using
                End Using
            End Using
            ComPort(index).Open()
            SmsBalBool(index) = True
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

    ''' <summary>Hands on the SMS that frmSendSms queued and the balance SMS that frmSmsBalance asked for.</summary>
    Private Sub Run()
        Do While thread_flag(index)
            Try
                If SendSmsText(index) <> "" AndAlso ObjSendSms IsNot Nothing Then
                    Dim text As String = SendSmsText(index)
                    SendSmsText(index) = ""
                    ObjSendSms.SmsSend(index, text, ActivateService(index), modem)
                End If
                If balancecheck_flag(index) Then
                    balancecheck_flag(index) = False
                    Dim parts As String() = smsbalancecheck_flagOperator(index).Split(","c)
                    Dim sender As New frmSendSms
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
        thread_flag(index) = False
        SmsBalBool(index) = False
        If worker IsNot Nothing Then worker.Join(5000)
        If ComPort(index) IsNot Nothing AndAlso ComPort(index).IsOpen Then ComPort(index).Close()
        txtlog(index) = txtlog(index).Insert(0, Now & " Channel" & index & " stopped" & vbCrLf)
    End Sub
End Class
