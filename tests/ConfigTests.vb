' 設定 > 監視設定 (frmConfig).
Public Class ConfigTests
    <Fact>
    Public Sub Config_OK_SavesHostsAndReopensWithThem()
        ' RunApart returns True in the test host once the child process has passed, and False
        ' inside that child, so the body below runs only in the child.
        If RunApart(Me) Then Exit Sub
        Dim frmStart As Form = StartMain()
        InDialog(frmStart, "mnuWatchConfig",
            Sub(dlg)
                ' Main deletes every .cfg file before the test runs, so the dialog opens with
                ' these starting values rather than saved ones.
                Assert.Equal("host.sampledomain.jp", Ctl(dlg, "txtHost").Text)
                Assert.Equal("3", Ctl(dlg, "txtCheckTime").Text)
                For Each strHost As String In {"127.0.0.1:22", "localhost:80", "gone:1"}
                    Ctl(dlg, "txtHost").Text = strHost.Split(":"c)(0)
                    Ctl(dlg, "txtPort").Text = strHost.Split(":"c)(1)
                    Click(dlg, "btnAdd")
                Next
                ' Delete is expected to remove "gone:1", the last host added, and leave the two
                ' before it.
                Click(dlg, "btnDelete")
                Ctl(dlg, "txtCheckTime").Text = "0.5"
                Ctl(dlg, "chkStartUp").Checked = True
                Click(dlg, "btnOK")
            End Sub)
        ' The saved file is read as code page 932, with one value per line: the interval, then the
        ' start-up flag, then each host:port.
        Assert.Equal({"0.5", "True", "127.0.0.1:22", "localhost:80"}, File.ReadAllLines(AppFile("checkservers.cfg"), Text.Encoding.GetEncoding(932)))
        ' The module array is expected to hold one empty slot after the hosts.
        Assert.Equal({"127.0.0.1:22", "localhost:80", Nothing}, Var("strCheckservers"))
        Assert.True(Ctl(frmStart, "mnuStart").Enabled)
        Assert.True(Ctl(frmStart, "mnuTest").Enabled)
        ' Reopening the dialog shows whether it loads what OK just saved.
        InDialog(frmStart, "mnuWatchConfig",
            Sub(dlg)
                Assert.Equal("0.5", Ctl(dlg, "txtCheckTime").Text)
                Assert.True(Ctl(dlg, "chkStartUp").Checked)
                Assert.Equal({"127.0.0.1:22", "localhost:80"}, Items(dlg, "lstHostPort"))
                Click(dlg, "btnCancel")
            End Sub)
        Assert.True(frmStart.Enabled)
    End Sub

    ''' <summary>
    ''' Six clicks produce five message boxes after the start notice, because one click succeeds.
    ''' </summary>
    <Fact>
    Public Sub Config_Add_RefusesEmptyBadPortAndDuplicate()
        If RunApart(Me) Then Exit Sub
        Dim frmStart As Form = StartMain()
        InDialog(frmStart, "mnuWatchConfig",
            Sub(dlg)
                ' With the dialog's starting values, this click is expected to add
                ' host.sampledomain.jp:80 without a box, and the last entry then repeats it.
                Click(dlg, "btnAdd")
                For Each strEntry As String In {":80", "a:", "a:0", "a:65536", "host.sampledomain.jp:80"}
                    Ctl(dlg, "txtHost").Text = strEntry.Split(":"c)(0)
                    Ctl(dlg, "txtPort").Text = strEntry.Split(":"c)(1)
                    Click(dlg, "btnAdd")
                Next
                Assert.Equal({"host.sampledomain.jp:80"}, Items(dlg, "lstHostPort"))
                Click(dlg, "btnCancel")
            End Sub)
        ' Each box is cut at its first 、 or 。, so only the opening clause is compared; the first
        ' box is the start-up notice shown when no hosts exist.
        Assert.Equal({"監視設定がありません", "ホスト名及び", "ホスト名及び", "ポート番号は", "ポート番号は", "すでに登録されています"},
                     Boxes.Select(Function(strBox) strBox.Split("、。".ToCharArray())(0)))
    End Sub

    <Fact>
    Public Sub Config_Fields_TakeDigitsAndFiveCharacters()
        If RunApart(Me) Then Exit Sub
        Dim frmStart As Form = StartMain()
        InDialog(frmStart, "mnuWatchConfig",
            Sub(dlg)
                ' OnKeyPress is protected, so it is called through reflection to run the form's
                ' KeyPress handlers as a typed key would.
                Dim mtdKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)
                For Each strField As String In {"txtPort", "txtCheckTime"}
                    For Each chrKey As Char In "5.a"
                        Dim e As New KeyPressEventArgs(chrKey)
                        mtdKeyPress.Invoke(Ctl(dlg, strField), {e})
                        ' A letter is refused in both fields, and "." is refused only in the port
                        ' field; "5" passes both.
                        Assert.Equal(chrKey = "a"c Or (chrKey = "."c And strField = "txtPort"), e.Handled)
                    Next
                    ' The field is expected to keep five characters even when its Text is set by
                    ' code.
                    Ctl(dlg, strField).Text = "1234567"
                    Assert.Equal("12345", Ctl(dlg, strField).Text)
                Next
                Click(dlg, "btnCancel")
            End Sub)
    End Sub

    <Fact>
    Public Sub Config_OK_ResetsBadIntervalAndDeletesFileForEmptyList()
        If RunApart(Me) Then Exit Sub
        ' The file is read back as code page 932 elsewhere; these lines are plain ASCII, so the
        ' default encoding writes the same bytes.
        File.WriteAllLines(AppFile("checkservers.cfg"), {"3", "False", "127.0.0.1:22"})
        Dim frmStart As Form = StartMain()
        ' "0.01" is a number but is expected to be refused, and "1.2.3" is not a number; each must
        ' leave the saved interval at 3.
        For Each strInterval As String In {"0.01", "1.2.3"}
            InDialog(frmStart, "mnuWatchConfig",
                Sub(dlg)
                    Ctl(dlg, "txtCheckTime").Text = strInterval
                    Click(dlg, "btnOK")
                End Sub)
            Assert.Equal("3", File.ReadAllLines(AppFile("checkservers.cfg"))(0))
        Next
        Assert.Equal(2, Boxes.Where(Function(strBox) strBox.StartsWith("チェック間隔の指定が不適切です。")).Count)
        InDialog(frmStart, "mnuWatchConfig",
            Sub(dlg)
                ' Selecting the only host and deleting it leaves an empty list.
                Ctl(dlg, "lstHostPort").SelectedIndex = 0
                Click(dlg, "btnDelete")
                Click(dlg, "btnOK")
            End Sub)
        ' Saving an empty list is expected to delete the file instead of writing one without
        ' hosts.
        Assert.False(File.Exists(AppFile("checkservers.cfg")))
        ' What remains is the one empty slot that follows the hosts.
        Assert.Single(Var("strCheckservers"))
        Assert.False(Ctl(frmStart, "mnuStart").Enabled)
    End Sub
End Class
