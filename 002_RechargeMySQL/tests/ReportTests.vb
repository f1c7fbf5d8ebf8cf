''' <summary>Archive and delete screens and the other report screens of the Reports menu.</summary>
Public Class ReportTests
    Public Sub New()
        TestDb.Start()
    End Sub

    <Fact>
    Public Sub ArchiveSettingsSavedThenTakeBackupMovesOldInboxRowsToTheArchive()
        Exec("insert into received values (1901, 'OLD', 'old message', now() - interval 10 day, 'Channel1', true), (1902, 'NEW', 'new message', now(), 'Channel1', false)")
        Dim screen As New frmArchive_Delete_Db
        screen.Show()
        screen.btnEdit.PerformClick()
        screen.rdbInbArchive.Checked = True
        screen.txtInb.Text = "5"
        screen.btnSave.PerformClick()
        Assert.Equal(5, CInt(Scalar("select Days from archive_data where Details='Inbox'")))
        screen.btnBackup.PerformClick()
        Assert.Equal(1L, CLng(Scalar("select count(*) from archived_received where AutoNo=1901")))
        Assert.Equal(0L, CLng(Scalar("select count(*) from received where AutoNo=1901")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from received where AutoNo=1902")))
        screen.Close()
    End Sub
    <Fact>
    Public Sub DeleteDataNeedsTheMasterPasswordThenDeletesTheInboxBeforeTheDate()
        Application.CommonAppDataRegistry.SetValue("MasterPword", "master4")
        Exec("insert into received values (1911, 'OLD', 'old', now() - interval 20 day, 'Channel1', true), (1912, 'NEW', 'new', now(), 'Channel1', false)")
        Dim screen As New frmDeleteData
        screen.Show()
        screen.txtPword.Text = "wrong"
        screen.btnEnter.PerformClick()
        Assert.Equal("Wrong Password", screen.lblWrong.Text)
        Assert.False(screen.btnDelete.Enabled)
        screen.txtPword.Text = "master4"
        screen.btnEnter.PerformClick()
        screen.chkInbox.Checked = True
        screen.txtdate.Text = Now.AddDays(-10).ToString("yyyy-MM-dd")
        screen.btnDelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from received where AutoNo=1911")))
        Assert.Equal(1L, CLng(Scalar("select count(*) from received where AutoNo=1912")))
        screen.Close()
    End Sub
End Class
