' 設定 > 通知設定 (frmNotification).
Public Class NotificationTests
    ''' <summary>
    ''' The line order matches the module variables checked in the first test.
    ''' </summary>
    Private ReadOnly strSaved() As String = {"False", "/tmp/a.wav", "True", "me@localhost", "a@example.com;b@example.com", "localhost", "件名"}

    <Fact>
    Public Sub Notification_OK_WritesSevenLinesAndVariables()
        If RunApart(Me) Then Exit Sub
        File.WriteAllLines(AppFile("notice.cfg"), strSaved, Text.Encoding.GetEncoding(932))
        Dim frmStart As Form = StartMain()
        InDialog(frmStart, "mnuNoticeConfig",
            Sub(dlg)
                ' The last four lines fill the mail fields.
                Assert.Equal(strSaved.Skip(3), {"txtSender", "txtRecipient", "txtSMTPServer", "txtSubject"}.Select(Function(strField) CStr(Ctl(dlg, strField).Text)))
                ' The sound flag in the file is False, so the sound controls start disabled while
                ' the mail controls are enabled.
                Assert.False(Ctl(dlg, "txtSoundFile").Enabled Or Ctl(dlg, "btnReference").Enabled Or Ctl(dlg, "btnPlay").Enabled)
                Assert.True(Ctl(dlg, "txtSender").Enabled And Ctl(dlg, "txtSubject").Enabled)
                ' Ticking and unticking the checkboxes is expected to switch which group of
                ' controls is enabled.
                Ctl(dlg, "chbNGSound").Checked = True
                Ctl(dlg, "chbNGMail").Checked = False
                Assert.True(Ctl(dlg, "txtSoundFile").Enabled And Ctl(dlg, "btnReference").Enabled And Ctl(dlg, "btnPlay").Enabled)
                Assert.False(Ctl(dlg, "txtRecipient").Enabled Or Ctl(dlg, "txtSMTPServer").Enabled)
                Ctl(dlg, "txtSubject").Text = "新しい件名"
                Click(dlg, "btnOK")
            End Sub)
        Dim strExpected() As String = {"True", "/tmp/a.wav", "False", "me@localhost", "a@example.com;b@example.com", "localhost", "新しい件名"}
        Assert.Equal(strExpected, File.ReadAllLines(AppFile("notice.cfg"), Text.Encoding.GetEncoding(932)))
        ' OK is expected to update the module variables as well as the file, with the same values.
        Assert.Equal(strExpected, {"blnNGSound", "strSoundFile", "blnNGMail", "strSender", "strRecipient", "strSMTPServer", "strSubject"}.Select(Function(strVar) CStr(Var(strVar))))
        Assert.True(frmStart.Enabled)
    End Sub

    <Fact>
    Public Sub Notification_Cancel_LeavesFileAndVariables()
        If RunApart(Me) Then Exit Sub
        File.WriteAllLines(AppFile("notice.cfg"), strSaved, Text.Encoding.GetEncoding(932))
        Dim frmStart As Form = StartMain()
        ' Cancel is expected to discard these changes, leaving the file and variables as they were
        ' loaded.
        InDialog(frmStart, "mnuNoticeConfig",
            Sub(dlg)
                Ctl(dlg, "chbNGSound").Checked = True
                Ctl(dlg, "txtSubject").Text = "捨てる件名"
                Click(dlg, "btnCancel")
            End Sub)
        Assert.Equal(strSaved, File.ReadAllLines(AppFile("notice.cfg"), Text.Encoding.GetEncoding(932)))
        Assert.False(Var("blnNGSound"))
        Assert.Equal("件名", Var("strSubject"))
        ' The main form is expected to be enabled again once the dialog has closed.
        Assert.True(frmStart.Enabled)
    End Sub
End Class
