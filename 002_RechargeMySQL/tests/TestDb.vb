' What the tests share: the test database (made from the shipped schema by setup-db.sh recharge_test) and the
' program's start, run once as the program runs it.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDb
    Private started As Boolean

    ''' <summary>Runs the start once: frmInputChannel (Connect) and its button, which opens frmMain.</summary>
    Public Sub Start()
        If started Then Return
        Dim input As New frmInputChannel
        input.Show()
        input.btnInputChannel.PerformClick()
        Application.DoEvents()
        started = True
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values As Object()) As Object
        Using cn As New MySqlConnection(ConStr)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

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
