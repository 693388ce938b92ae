' Alert by mail, to an SMTP receiver on this machine (netDumbster, in the test's process).
Public Class MailTests
    <Fact>
    Public Sub FailedCheck_WithMail_SendsOrLogsTheError()
        If RunApart(Me) Then Exit Sub
        ' ClosedPort makes the check fail, so a failure mail is attempted.
        File.WriteAllLines(AppFile("checkservers.cfg"), {"3", "False", "127.0.0.1:" & ClosedPort()})
        ' The seven lines are: sound flag, sound file, mail flag, sender, recipients joined by
        ' ";", SMTP server and subject.
        File.WriteAllLines(AppFile("notice.cfg"), {"False", "", "True", "me@localhost", "a@example.com;b@example.com", "localhost", "監視エラー"}, Text.Encoding.GetEncoding(932))
        Dim frmStart As Form = StartMain()
        Click(frmStart, "mnuTest")
        ' No SMTP server listens yet, so the send is expected to fail and the error to be logged
        ' before the test's end line.
        Assert.EndsWith(" NGメール送信中に、エラーが発生しました。通知設定を見直してください。", LogLines()(3))
        Assert.EndsWith(" テスト終了 =========", LogLines()(4))
        ' The second run adds its start, × and mail lines after the first run's five lines, so the
        ' × line is index 6 and the sent line is index 7.
        Dim smtpServer As netDumbster.smtp.SimpleSmtpServer = netDumbster.smtp.SimpleSmtpServer.Start(25)
        Click(frmStart, "mnuTest")
        smtpServer.Stop()
        Dim strLines() As String = LogLines()
        Assert.EndsWith(" NGメールを送信しました。 宛先：a@example.com;b@example.com", strLines(7))
        Dim mlSent As netDumbster.smtp.SmtpMessage = smtpServer.ReceivedEmail.Single()
        Assert.Equal("me@localhost", mlSent.FromAddress.Address)
        Assert.Equal({"a@example.com", "b@example.com"}, mlSent.ToAddresses.Select(Function(adr) adr.Address))
        Assert.Equal("監視エラー", mlSent.Subject)
        ' The body is the failed check's log line.
        Assert.Equal("SeSeChecker 1.2.3 by alneria", mlSent.Headers("X-Mailer"))
        ' Mono's ISO-2022-JP encoder sends the leading × as "?".
        Assert.Equal(strLines(6).Substring(1), mlSent.MessageParts(0).BodyData.Substring(1).TrimEnd())
    End Sub
End Class
