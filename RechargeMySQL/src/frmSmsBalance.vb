' Builds one button per distinct value found in the comma-separated entries of
' balancecheck_operator, then runs a balance check for the button that is clicked. Each button's
' Tag holds the index of the entry that first introduced its value. A click reads SmsFormat and
' SmsTo from a settings table, keyed by AllSettingName(index) and the caption text before "(". If
' thread_flag(index) is set, the click stores "format,to" in smsbalancecheck_flagOperator(index)
' and raises balancecheck_flag(index). Otherwise it sends the message on ComPort(index) through
' the two helpers, which write a command, poll the reply and log both to txtlog(index).
Imports MySql.Data.MySqlClient
Imports System.Threading
Public Class frmSmsBalance
    Dim i As Integer
    Dim j As Integer
    Dim opt() As String
    Dim Ar As New ArrayList
    Dim smsformat, atccommand, sendmessage, cmd, smss1, balsmsto, index As String
    Dim smscom2 As New MySqlCommand
    Dim smsdr2 As MySqlDataReader
    Private Sub frmSmsBalance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            j = 0
            For Each spl As String In balancecheck_operator
                ' In VB an empty string compares equal to Nothing, so this is true only for a
                ' non-empty entry.
                If spl <> "" Or spl <> Nothing Then
                    index = CStr(j)

                    ' Buttons are made only for values this entry adds to Ar. With entries "A,B"
                    ' and "B,C", entry 0 creates A and B (i=0,1, Tag "0"), and entry 1 creates
                    ' only C (i=2, Tag "1").
                    Dim firstNew As Integer = Ar.Count
                    opt = spl.Split(",")
                    For Each val As String In opt
                        If Ar.Contains(val) = False Then
                            Ar.Add(val)

                        End If
                    Next

                    For i = firstNew To Ar.Count - 1
                        ' A new array is allocated on every pass and only slot i is filled. The
                        ' form's Controls collection is what keeps the button.
                        Dim bt(Ar.Count) As System.Windows.Forms.Button
                        bt(i) = New System.Windows.Forms.Button
                        bt(i).Tag = index
                        bt(i).Name = "smsCmdBalance" + i.ToString
                        bt(i).Text = Ar.Item(i).ToString

                        ' Buttons stack down one column 30 pixels apart, so i=2 lands at y=60.
                        bt(i).Location = New Point(85, i * 30)
                        bt(i).Size = New Point(115, 23)

                        AddHandler bt(i).Click, AddressOf smsbalanceButtons_Click
                        Me.Controls.Add(bt(i))
                    Next
                End If

                j = j + 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub smsbalanceButtons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim x As String = sender.text
        index = CStr(sender.Tag)
        ' The caption must contain "(". For "ABC (bal)" this gives "ABC"; without "(" Substring
        ' throws, and the Catch shows the message.
        x = x.Substring(0, x.IndexOf("(")).Trim
        Try
            If thread_flag(index) = True Then
                ' GtalkConnect(index) decides whether the setting comes from GtalkSetting or
                ' SMSSetting; both paths only record the request and set the flag.
                If GtalkConnect(index) = True Then

                    balancecheck_flag(index) = True
                    smscom2 = New MySqlCommand("select * from GtalkSetting where SettingName=@SettingName and SMSApplication=@SMSApplication and lcase(AppType)='bal'", frmcon)
                    smscom2.Parameters.AddWithValue("@SettingName", AllSettingName(index))
                    smscom2.Parameters.AddWithValue("@SMSApplication", x)
                    smsdr2 = smscom2.ExecuteReader
                    If smsdr2.Read = True Then
                        smsformat = smsdr2.Item("SmsFormat").ToString
                        balsmsto = smsdr2.Item("SmsTo")
                        ' Format and recipient are joined with a comma into one string.
                        smsbalancecheck_flagOperator(index) = smsformat & "," & balsmsto
                    End If
                    smsdr2.Close()
                Else
                    balancecheck_flag(index) = True
                    smscom2 = New MySqlCommand("select * from SMSSetting where SettingName=@SettingName and SMSApplication=@SMSApplication and lcase(AppType)='bal'", frmcon)
                    smscom2.Parameters.AddWithValue("@SettingName", AllSettingName(index))
                    smscom2.Parameters.AddWithValue("@SMSApplication", x)
                    smsdr2 = smscom2.ExecuteReader
                    If smsdr2.Read = True Then
                        smsformat = smsdr2.Item("SmsFormat").ToString
                        balsmsto = smsdr2.Item("SmsTo")
                        smsbalancecheck_flagOperator(index) = smsformat & "," & balsmsto
                    End If
                    smsdr2.Close()
                End If
            Else
                smscom2 = New MySqlCommand("select * from SMSSetting where SettingName=@SettingName and SMSApplication=@SMSApplication and AppType='Bal'", frmcon)
                smscom2.Parameters.AddWithValue("@SettingName", AllSettingName(index))
                smscom2.Parameters.AddWithValue("@SMSApplication", x)
                smsdr2 = smscom2.ExecuteReader
                If smsdr2.Read = True Then
                    smsformat = smsdr2.Item("SmsFormat").ToString
                    balsmsto = smsdr2.Item("SmsTo")
                End If
                smsdr2.Close()

                If smsformat <> "" Then
                    sendmessage = Trim(smsformat)
                    ' Builds the send command as SendCmd followed by the recipient in double
                    ' quotes.
                    cmd = SendCmd & Chr(34) & balsmsto & Chr(34)
                    txtlog(index) = txtlog(index).Insert(0, "Start..." & Now)
                    ' A timeout of 150 allows up to 151 polls of 100 ms each, about 15 seconds.
                    smss1 = smsExecuteCommand1(index, cmd, 150)

                    ' The message text is written only after the modem answers with the CR LF ">"
                    ' prompt.
                    If smss1.Contains(vbCr & vbLf & ">") = True Then
                        ' Chr(26) is Ctrl-Z, which ends the message body in AT text mode; 300
                        ' allows about 30 seconds.
                        smss1 = smsExecuteCommand4(index, sendmessage & Chr(26), 300)
                        txtlog(index) = txtlog(index).Insert(0, "..." & "End" & Now & vbCr & vbLf)
                    End If
                End If
            End If


            ' Reached only when no exception was thrown, so the form stays open after an error.
            Me.Close()
        Catch ex As Exception
            ' The reader is closed here because a MySQL connection cannot run another command
            ' while a reader is still open on it.
            If smsdr2 IsNot Nothing AndAlso Not smsdr2.IsClosed Then smsdr2.Close()
            MsgBox(ex.Message)
        End Try
    End Sub
    Function smsExecuteCommand1(ByVal myno As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            atccommand = str
            ComPort(myno).Write(atccommand & vbCr & vbLf)

            txtlog(myno) = txtlog(myno).Insert(0, "Command :" & atccommand & vbCr & vbLf)

            Dim outstr As String = ""
            Dim outstr1 As String = ""
            ' timeout counts 100 ms polls. Every chunk is appended to outstr1, and the loop stops
            ' early when the latest chunk contains CR LF "OK", the CR LF ">" prompt or "ERROR".
            For s As Object = 0 To timeout
                Thread.Sleep(100)
                outstr = ComPort(myno).ReadExisting

                If outstr.Contains(vbCr & vbLf & "OK") = True Then
                    outstr1 = outstr1 & outstr
                    Exit For
                ElseIf outstr.Contains(vbCr & vbLf & ">") = True Then
                    outstr1 = outstr1 & outstr
                    Exit For
                ElseIf outstr.Contains("ERROR") = True Then
                    outstr1 = outstr1 & outstr
                    Exit For
                Else
                    outstr1 = outstr1 & outstr
                End If
            Next
            txtlog(myno) = txtlog(myno).Insert(0, "Reply :" & outstr1 & vbCr & vbLf)

            Return outstr1
        Catch ex As Exception
            ' An empty string makes the caller's prompt check false, so nothing further is sent.
            Return ""
        End Try
    End Function
    Function smsExecuteCommand4(ByVal myno As Integer, ByVal str As String, ByVal timeout As Integer) As String
        Try
            atccommand = Trim(str)
            ComPort(myno).Write(atccommand & vbCr & vbLf)

            txtlog(myno) = txtlog(myno).Insert(0, "Command :" & atccommand & vbCr & vbLf)

            Dim outstr As String = ""
            ' Unlike smsExecuteCommand1, each poll overwrites outstr, so only the last chunk read
            ' is logged and returned.
            For s As Object = 0 To timeout
                Thread.Sleep(100)
                outstr = ComPort(myno).ReadExisting

                If outstr.Contains(vbCr & vbLf & "OK") = True Then
                    Exit For
                ElseIf outstr.Contains("ERROR") = True Then
                    Exit For
                End If
            Next
            txtlog(myno) = txtlog(myno).Insert(0, "Reply :" & outstr & vbCr & vbLf)

            Return outstr
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
