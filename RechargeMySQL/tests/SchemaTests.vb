''' <summary>The positional inserts of the screens that no other test runs, as the screens write them, against the shipped schema.</summary>
Public Class SchemaTests
    Public Sub New()
        TestDb.Start()
    End Sub

    ''' <summary>The two setting screens without a menu item in this version (SettingsTests runs the others' inserts through their screens).</summary>
    <Fact>
    Public Sub PreSmsAndExtraMessageParserInsertsFitTheirTables()
        Exec("insert into presms values (@p0,@p1,@p2,@p3,@p4,@p5)", "airtel", "RR", "f", "to", "10", True)
        Exec("insert into extra_message_parser values (@p0,@p1,@p2,@p3)", "1", "airtel", "1", "0")
    End Sub
End Class
