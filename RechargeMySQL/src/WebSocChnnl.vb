' Opens one WebSocket4Net connection per instance and keeps it in slot i of the shared ObjWebSoc
' array, so the index given to New must be a valid slot there. Connect wires the open, message and
' error events before opening, and each handler reads the socket back through that slot. Each
' handler prepends a timestamped line to ErrorLogTab, so the newest entry comes first.
Imports WebSocket4Net


Public Class WebSocChnnl

    ''' <summary>
    ''' The slot index used for both ObjWebSoc and thread_flag; it is fixed for the life of the
    ''' instance.
    ''' </summary>
    Dim i As Integer
    Dim Url As String
    Sub New(Index As Integer, con As String)
        i = Index
        Url = con
    End Sub

    Sub Connect()
        ObjWebSoc(i) = New WebSocket4Net.WebSocket(Url)
        AddHandler ObjWebSoc(i).Opened, AddressOf webSocloggedIn
        AddHandler ObjWebSoc(i).MessageReceived, AddressOf webSocMessageReceived
        AddHandler ObjWebSoc(i).Error, AddressOf webSocState
        ' Handlers are attached before Open so that no event from this socket can fire without a
        ' handler in place.
        ObjWebSoc(i).Open()
    End Sub

    Private Sub webSocMessageReceived(sender As Object, msg As MessageReceivedEventArgs)
        ' Incoming messages are logged only while thread_flag for this slot is True; otherwise
        ' they are dropped.
        If thread_flag(i) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Msg-->" & msg.Message & "--->" & DateTime.Now & vbNewLine)
        End If

    End Sub


    ''' <summary>
    ''' Runs on the Error event but logs only the socket's current state, not the error details.
    ''' </summary>
    Private Sub webSocState(sender As Object, e As EventArgs)
        If (ObjWebSoc(i).State = WebSocket4Net.WebSocketState.Connecting) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Connecting-->" & DateTime.Now & vbNewLine)
        ElseIf (ObjWebSoc(i).State = WebSocket4Net.WebSocketState.Open) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Open-->" & DateTime.Now & vbNewLine)
        ElseIf (ObjWebSoc(i).State = WebSocket4Net.WebSocketState.Closing) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Closing-->" & DateTime.Now & vbNewLine)
        ElseIf (ObjWebSoc(i).State = WebSocket4Net.WebSocketState.Closed) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Closed-->" & DateTime.Now & vbNewLine)
        End If
    End Sub

    Private Sub webSocloggedIn(sender As Object, e As EventArgs)
        If (ObjWebSoc(i).State = WebSocket4Net.WebSocketState.Connecting) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Connecting-->" & DateTime.Now & vbNewLine)
        ElseIf (ObjWebSoc(i).State = WebSocket4Net.WebSocketState.Open) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Open-->" & DateTime.Now & vbNewLine)
            ' A fixed string is sent only when the open event finds the socket already in the Open
            ' state.
            ObjWebSoc(i).Send("1,2,3,4")
        ElseIf (ObjWebSoc(i).State = WebSocket4Net.WebSocketState.Closing) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Closing-->" & DateTime.Now & vbNewLine)
        ElseIf (ObjWebSoc(i).State = WebSocket4Net.WebSocketState.Closed) Then
            ErrorLogTab = ErrorLogTab.Insert(0, " WebSocket Closed-->" & DateTime.Now & vbNewLine)
        End If
    End Sub
End Class
