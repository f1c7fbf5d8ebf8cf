''' <summary>
''' Checks the start run once by TestDb.Start: the stored channel shows in the box, then channel 3
''' is saved and the main window opens.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub InputChannelShowsStoredChannelAndItsButtonSavesItAndOpensTheMainWindow()
        TestDb.Start()
        Assert.Equal(StoredInputChannel, ShownInputChannel)
        Assert.Equal("3", CStr(Scalar("select Val from GlobalSettings where KeyName='InputChannel'")))
        Assert.Equal(3, InputChannel)
        Assert.True(MainForm.Visible)
    End Sub
End Class
