''' <summary>frmReProcess: a channel's automatic reprocess rule and ReprocessDict.</summary>
Public Class ReProcessTests
    ''' <summary>
    ''' This runs before each test. insert ignore stops the ChannelRP balance row from failing on a
    ''' duplicate key when it already exists.
    ''' </summary>
    Public Sub New()
        TestDb.Start()
        Exec("insert ignore into channelbalance (ChannelId, Balance) values ('ChannelRP', 0)")
    End Sub

    <Fact>
    Public Sub ARuleSavedForAChannelReachesReprocessDictAndItsDeleteRemovesIt()
        Dim screen As New frmReProcess
        screen.Show()
        screen.cmdadd.PerformClick()
        screen.cmbChannel.SelectedItem = "ChannelRP"
        screen.chkTimeout.Checked = True
        screen.txtTimeOut.Text = "5"
        screen.chkActive.Checked = True
        screen.cmdsave.PerformClick()
        ' The ticked timeout box is stored as Timeout=1, and the text 5 is stored as Timeout_Time.
        Assert.Equal(1L, CLng(Scalar("select count(*) from reprocess where ChannelId='ChannelRP' and Timeout=1 and Timeout_Time='5'")))
        ' ReprocessDict keys channels in lower case, so ChannelRP is found as channelrp.
        Assert.Equal("5", ReprocessDict("channelrp").Timeout_Timee)
        ' The delete acts on the channel chosen in the combo, so that channel is chosen again
        ' first.
        screen.cmbChannel.SelectedItem = "ChannelRP"
        screen.cmddelete.PerformClick()
        Assert.False(ReprocessDict.ContainsKey("channelrp"))
        Assert.Equal(0L, CLng(Scalar("select count(*) from reprocess where ChannelId='ChannelRP'")))
        screen.Close()
    End Sub
End Class
