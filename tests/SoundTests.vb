' Alert by sound, and 再生 in 通知設定, through the stand-in in stubs/.
Public Class SoundTests
    <Fact>
    Public Sub FailedCheck_WithSound_PlaysAndEndsTheRound()
        If RunApart(Me) Then Exit Sub
        ' A zero-byte file is enough, because only its path is written to notice.cfg.
        File.WriteAllBytes(AppFile("ng.wav"), {})
        File.WriteAllLines(AppFile("checkservers.cfg"), {"3", "False", "127.0.0.1:" & ClosedPort()})
        ' Sound alerts are on and mail alerts are off.
        File.WriteAllLines(AppFile("notice.cfg"), {"True", AppFile("ng.wav"), "False", "", "", "", ""})
        Dim frmStart As Form = StartMain()
        Click(frmStart, "mnuTest")
        Dim strLines() As String = LogLines()
        Assert.StartsWith("× ", strLines(2))
        ' The end line comes right after the × line, so playing the sound is expected to neither
        ' block nor log anything.
        Assert.EndsWith(" テスト終了 =========", strLines(3))
    End Sub

    <Fact>
    Public Sub Play_SaysWhenTheFileIsMissing()
        If RunApart(Me) Then Exit Sub
        File.WriteAllBytes(AppFile("ng.wav"), {})
        Dim frmStart As Form = StartMain()
        InDialog(frmStart, "mnuNoticeConfig",
            Sub(dlg)
                Ctl(dlg, "chbNGSound").Checked = True
                ' The existing file is expected to play without a box, and the missing one to show
                ' a box.
                For Each strFile As String In {AppFile("ng.wav"), AppFile("none.wav")}
                    Ctl(dlg, "txtSoundFile").Text = strFile
                    Click(dlg, "btnPlay")
                Next
                Click(dlg, "btnCancel")
            End Sub)
        ' The first box is the start-up notice shown because no hosts are configured.
        Assert.Equal({"監視設定がありません。監視を開始するには、監視設定を行う必要があります。", "サウンドファイルが見つかりません。"}, Boxes)
    End Sub
End Class
