' The start.
Public Class StartTests
    <Fact>
    Public Sub Start_WithoutHosts_LogsStartAndShowsNotice()
        ' Main deletes every .cfg file beforehand, so the program starts with no hosts.
        If RunApart(Me) Then Exit Sub
        Dim frmStart As Form = StartMain()
        Dim lstLog As CheckedListBox = Ctl(frmStart, "clsLog")
        Assert.EndsWith(" プログラムが起動されました。", lstLog.Items(0))
        ' The first line of the form's log matches the first line of the day's log file.
        Assert.Equal(lstLog.Items(0), LogLines()(0))
        Assert.StartsWith("監視設定がありません。", Boxes.Single())
        Assert.False(Ctl(frmStart, "mnuStart").Enabled)
        Assert.False(Ctl(frmStart, "mnuTest").Enabled)
    End Sub

    <Fact>
    Public Sub Start_WithStartUpFlag_StartsMonitoring()
        ' The second line, True, is the start-up flag.
        If RunApart(Me) Then Exit Sub
        File.WriteAllLines(AppFile("checkservers.cfg"), {"3", "True", "127.0.0.1:80"})
        Dim frmStart As Form = StartMain()
        ' No box is expected, because a host is configured.
        Assert.Empty(Boxes)
        Assert.True(Ctl(frmStart, "mnuStop").Enabled)
        Assert.False(Ctl(frmStart, "mnuStart").Enabled)
        Assert.True(Ctl(frmStart, "tmrCheck").Enabled)
    End Sub
End Class
