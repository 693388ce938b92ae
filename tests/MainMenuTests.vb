' Start and stop monitoring, test run, task tray, version information and exit, through frmMain's menus.
Public Class MainMenuTests
    <Fact>
    Public Sub StartStop_RunsRoundsOnTheTimer()
        If RunApart(Me) Then Exit Sub
        ' The interval is in minutes: 0.02 × 60000 gives the 1200 ms expected below.
        File.WriteAllLines(AppFile("checkservers.cfg"), {"0.02", "False", "127.0.0.1:" & ClosedPort()})
        Dim frmStart As Form = StartMain()
        Dim tmrCheck As Timer = Ctl(frmStart, "tmrCheck")
        Click(frmStart, "mnuStart")
        Assert.Equal(1200, tmrCheck.Interval)
        ' While monitoring runs, Stop is the only one of these five menus that is enabled.
        Assert.Equal({False, True, False, False, False}, {"mnuStart", "mnuStop", "mnuWatchConfig", "mnuNoticeConfig", "mnuTest"}.Select(Function(strMenu) CBool(Ctl(frmStart, strMenu).Enabled)))
        Assert.EndsWith(" 監視を開始しました。", LogLines().Last())
        ' The log holds the start line and the "started" line, so a third line means that one
        ' timer round has checked the closed port.
        WaitFor(Function() LogLines().Length = 3)
        Assert.StartsWith("× ", LogLines()(2))
        Assert.True(tmrCheck.Enabled)
        Click(frmStart, "mnuStop")
        Assert.False(tmrCheck.Enabled)
        Assert.Equal({True, False, True, True, True}, {"mnuStart", "mnuStop", "mnuWatchConfig", "mnuNoticeConfig", "mnuTest"}.Select(Function(strMenu) CBool(Ctl(frmStart, strMenu).Enabled)))
        Assert.EndsWith(" 監視を停止しました。", LogLines().Last())
    End Sub

    ''' <summary>
    ''' The listener accepts connections, so one host succeeds and the other, on a port nothing
    ''' listens on, fails.
    ''' </summary>
    <Fact>
    Public Sub TestRun_LogsOneLinePerHost()
        If RunApart(Me) Then Exit Sub
        Dim tcpOpen As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        tcpOpen.Start()
        Dim intOpen As Integer = CType(tcpOpen.LocalEndpoint, Net.IPEndPoint).Port
        Dim intClosed As Integer = ClosedPort()
        File.WriteAllLines(AppFile("checkservers.cfg"), {"3", "False", "127.0.0.1:" & intOpen, "127.0.0.1:" & intClosed})
        Dim frmStart As Form = StartMain()
        Click(frmStart, "mnuTest")
        Dim strLines() As String = LogLines()
        ' The form's log list is expected to match the log file line for line.
        Assert.Equal(strLines, Items(frmStart, "clsLog"))
        Assert.EndsWith(" テスト開始 =========", strLines(1))
        Assert.Matches("^○ .* 127\.0\.0\.1:" & intOpen & " に接続できました$", strLines(2))
        Assert.Matches("^× .* 127\.0\.0\.1:" & intClosed & " に接続できませんでした。 エラー内容：.+", strLines(3))
        Assert.EndsWith(" テスト終了 =========", strLines(4))
        ' The check closes its connection: the listener's end reads end of stream, not a timeout.
        Dim tcpAccepted As Net.Sockets.TcpClient = tcpOpen.AcceptTcpClient()
        ' The timeout keeps the Read below from blocking if the check left the connection open.
        tcpAccepted.ReceiveTimeout = 5000
        Assert.Equal(0, tcpAccepted.GetStream().Read(New Byte(0) {}, 0, 1))
    End Sub

    <Fact>
    Public Sub TaskTray_HidesAndBringsBackTheWindow()
        ' Mono minimizes a form only under a window manager: fluxbox, with its tray.
        If RunApart(Me, "fluxbox") Then Exit Sub
        Dim frmStart As Form = StartMain()
        Dim nicTray As NotifyIcon = Ctl(frmStart, "NotifyIconMain")
        ' Both ways back from the tray are tried: the tray menu item, and a left click on the icon
        ' raised through its protected OnMouseUp.
        For Each actBack As Action In {Sub() Click(frmStart, "mnuWindowNormal"),
                                       Sub() GetType(NotifyIcon).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(nicTray, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})}
            Click(frmStart, "mnuInTaskTray")
            ' Hiding happens through the window manager, so the test waits instead of checking at
            ' once.
            WaitFor(Function() nicTray.Visible)
            Assert.True(nicTray.Visible)
            Assert.False(frmStart.Visible)
            actBack()
            WaitFor(Function() frmStart.WindowState = FormWindowState.Normal)
            Assert.Equal(FormWindowState.Normal, frmStart.WindowState)
            Assert.False(nicTray.Visible)
        Next
    End Sub

    <Fact>
    Public Sub Version_ShowsNameVersionAndAuthor()
        If RunApart(Me) Then Exit Sub
        Dim frmStart As Form = StartMain()
        Click(frmStart, "mnuVersion")
        Assert.Equal("明日もきっと監視する " & vbCrLf & "Version : 1.2.3" & vbCrLf & vbCrLf & "Presented by alneria", Boxes.Last())
    End Sub

    <Fact>
    Public Sub Exit_Cancel_KeepsTheProgramRunning()
        If RunApart(Me) Then Exit Sub
        Dim frmStart As Form = StartMain()
        ' Every box after this is answered Cancel, including the exit confirmations.
        Answer = DialogResult.Cancel
        Click(frmStart, "mnuEnd")
        ' The tray menu's exit item is expected to ask the same question as the main menu's.
        Click(frmStart, "mnuNotifyExit")
        Assert.Equal(2, Boxes.Where(Function(strBox) strBox = "プログラムを終了します。よろしいですか？").Count)
        Assert.False(frmStart.IsDisposed)
        Assert.DoesNotContain(LogLines(), Function(strLine) strLine.EndsWith(" プログラムが終了されました。"))
    End Sub

    <Fact>
    Public Sub Exit_OK_WritesTheExitLineAndEndsTheProcess()
        ' In the child, OK on the confirmation is expected to end the process with exit code 0, so
        ' Assert.Fail runs only if it does not. The host then reads the log that the child left in
        ' the shared folder.
        If Not RunApart(Me) Then
            Click(StartMain(), "mnuEnd")
            Assert.Fail("プログラムが終了しませんでした。")
        End If
        Assert.EndsWith(" プログラムが終了されました。", LogLines().Last())
    End Sub
End Class
