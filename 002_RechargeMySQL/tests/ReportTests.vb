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
End Class
