' Sends the typed message as an SMS to every active user by filling a gateway URL template for
' each mobile number and requesting it over HTTP, then reports how many sends succeeded. The click
' handler reads numbers through the open connection frmcon1 and calls SendSmsToUser once per
' number. SendSmsToUser reports its outcome through the shared smsSend field, not its return
' value. Progress and errors are prepended to ErrorLogTab, so the newest entries come first.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net

Public Class frmSendSmsToUser
    ''' <summary>
    ''' Set by SendSmsToUser and read by the caller right after each call; reset to False before
    ''' each send.
    ''' </summary>
    Dim smsSend As Boolean
    Dim I As Integer
    Dim R As Integer

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        I = 0 : R = 0
        btnSend.Enabled = False
        Dim cmd As New MySqlCommand("select mobileno from userinfo where IsActive=True", frmcon1)
        Dim dr As MySqlDataReader = cmd.ExecuteReader
        While dr.Read
            I = I + 1
            ' The template is fetched fresh for each row because Replace below consumes its
            ' placeholders.
            Dim SendSmsToUserUrl As String = InternetUrl4rmSettting
            Dim UserCellNo As String = dr("mobileno")

            smsSend = False
            ErrorLogTab = ErrorLogTab.Insert(0, "======================================================================================================")
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & " Sending SmsTo MobileNumber :" & UserCellNo & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "======================================================================================================")
            ' The gateway template must contain <mobileno> and <message>. For example,
            ' "to=<mobileno>&text=<message>" with number 9876543210 becomes
            ' "to=9876543210&text=..." with the trimmed, URL-encoded message.
            SendSmsToUserUrl = SendSmsToUserUrl.Replace("<mobileno>", UserCellNo).Replace("<message>", Uri.EscapeDataString(txtsmssend.Text.Trim))
            SendSmsToUser(SendSmsToUserUrl)
            If smsSend = True Then
                R = R + 1
                ErrorLogTab = ErrorLogTab.Insert(0, "======================================================================================================")
                ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & " Sms SendTo MobileNumber:" & UserCellNo & vbCrLf)
                ErrorLogTab = ErrorLogTab.Insert(0, "======================================================================================================")
            End If
        End While
        dr.Close()
        ' For example, five active users with two failed requests shows "Message send to 3
        ' contacts out of 5".
        MsgBox("Message send to  " & R & " contacts out of " & I)
        btnSend.Enabled = True
    End Sub
    Function SendSmsToUser(ByVal Url As String)
        Try
            Dim request As WebRequest = WebRequest.Create(Url)
            ' With a 20000 ms timeout, a slow gateway raises an exception and counts as a failed
            ' send.
            request.Timeout = 20000
            ' A request that completes without an exception counts as sent; the response text is
            ' read but never checked.
            Using response As WebResponse = request.GetResponse()
            Dim dataStream As Stream = response.GetResponseStream()
            Dim reader As New StreamReader(dataStream)
            Dim responseFromServer As String = reader.ReadToEnd()
            responseFromServer = Trim(responseFromServer)
            End Using
            smsSend = True
        Catch ex As Exception
            smsSend = False
            ErrorLogTab = ErrorLogTab.Insert(0, Date.Now & " Error In Sending Sms To User :" & ex.Message & ex.StackTrace & vbCrLf)
            ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")
        End Try
        ' Returns True in every case, so callers must rely on smsSend.
        Return True
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
