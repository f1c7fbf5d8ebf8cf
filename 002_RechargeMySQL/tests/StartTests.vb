Public Class StartTests
    <Fact>
    Public Sub InputChannelShowsStoredChannelAndItsButtonSavesItAndOpensTheMainWindow()
        Dim input As New frmInputChannel
        input.Show()
        Assert.Equal(CStr(Scalar("select Val from GlobalSettings where KeyName='InputChannel'")), input.txtInputChannel.Text)
        input.txtInputChannel.Text = "3"
        input.btnInputChannel.PerformClick()
        Assert.Equal("3", CStr(Scalar("select Val from GlobalSettings where KeyName='InputChannel'")))
        Assert.True(MainForm.Visible)
        Assert.Equal(3, InputChannel)
    End Sub
End Class
