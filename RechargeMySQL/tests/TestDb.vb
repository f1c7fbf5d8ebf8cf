' What the tests share: the test database (made from the shipped schema by setup-db.sh recharge_test) and the
' program's start, run once as the program runs it.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDb
    Private started As Boolean
    ''' <summary>The texts of the message boxes the screens showed, in order; each is answered with Answer.</summary>
    Public Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Private ReadOnly closer As New Timer With {.Interval = 50}

    ''' <summary>The file that the next file dialog chooses.</summary>
    Public FileToChoose As String

    Private Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        Do Until t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(target)
    End Function

    Private Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(Field(f, "msgbox_text")))
                f.DialogResult = Answer
            ElseIf f.GetType().Name = "DialogForm" AndAlso TypeOf Field(f, "owner") Is FileDialog Then
                Dim dialog As Object = Field(f, "owner")
                CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = FileToChoose
                CType(Field(dialog, "openSaveButton"), Button).PerformClick()
            End If
        Next
    End Sub

    Public StoredInputChannel, ShownInputChannel As String

    ''' <summary>Runs the start once: frmInputChannel (Connect) shows the stored channel, and its button with channel 3 opens frmMain.</summary>
    Public Sub Start()
        If started Then Return
        AddHandler closer.Tick, AddressOf CloseMessageBoxes
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e) MainForm.StopNotification()
        closer.Start()
        StoredInputChannel = CStr(Scalar("select Val from GlobalSettings where KeyName='InputChannel'"))
        Dim input As New frmInputChannel
        input.Show()
        ShownInputChannel = input.txtInputChannel.Text
        input.txtInputChannel.Text = "3"
        input.btnInputChannel.PerformClick()
        Application.DoEvents()
        started = True
    End Sub

    ''' <summary>A user row with the given balances; Parent is the parent's user name.</summary>
    Public Sub AddUser(ByVal name As String, ByVal mobile As String, ByVal parent As String, Optional ByVal balance As Decimal = 0, Optional ByVal dmtBalance As Decimal = 0)
        Exec("delete from userinfo where UName=@p0", name)
        Exec("insert into userinfo (UName, UId, MobileNo, AlternateMob, Pin, City, Email, TypeName, Parent, CreatedDate, Balance, DMT_Balance) values (@p0, @p1, @p1, @p1, '1234', '*', '*', 'User', @p2, now(), @p3, @p4)", name, mobile, parent, balance, dmtBalance)
        ObjFunction.UpdateUsersDict(mobile, name)
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values As Object()) As Object
        Using cn As New MySqlConnection(If(ConStr, IO.File.ReadAllLines("Settings.txt")(0)))
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Raises a control's event as the user's click or leaving the box would, e.g. Raise(grid, "OnClick") or Raise(combo, "OnDropDown").</summary>
    Public Sub Raise(ByVal target As Control, ByVal handler As String, Optional ByVal args As EventArgs = Nothing)
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {If(args, EventArgs.Empty)})
    End Sub

    Public Sub Exec(ByVal sql As String, ByVal ParamArray values As Object())
        Using cn As New MySqlConnection(ConStr)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Module
