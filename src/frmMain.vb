' Runs a tray-resident TCP reachability monitor: at load it reads the host list and notification
' settings, then a timer repeatedly calls CheckMain, which tries a TCP connection to each
' "host:port" entry. Each result goes through LogWrite to a daily log file and the on-screen list,
' and failures can trigger a sound or a mail. FormRefresh keeps the menus in step with whether the
' timer is running, and WatchStart and WatchStop are the only places that start or stop monitoring
' and log it.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Partial Public Class frmMain

	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化を追加します。

	End Sub

	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			' 監視敵画面を表示
			clsLog.Items.Clear()
			' The config path must be set before LoadConfig runs; LogWrite rebuilds the log path
			' itself on every call.
			strCheckserversFile = Application.StartupPath & "\checkservers.cfg"
			strLogFile = Application.StartupPath & "\sesechecker" & Now.Year & Format(Now.Month, "00") & Format(Now.Day, "00") & ".log"
			strNoticeFile = Application.StartupPath & "\notice.cfg"
			' 初期化
			tmrCheck.Enabled = False
			Me.Text = strSoftName
			NotifyIconMain.Text = strSoftName
			LogWrite("◆ " & Now & " プログラムが起動されました。")
			LoadConfig()
			FormRefresh()
            ' LoadConfig leaves one empty trailing slot after the hosts, so a length of 1 means
            ' the host list holds no entries.
            If strCheckservers.Length = 1 Then
                MsgBox("監視設定がありません。監視を開始するには、監視設定を行う必要があります。", MsgBoxStyle.Information Or MsgBoxStyle.OKOnly, strSoftName & " - 情報")
                Me.Activate()
            ElseIf blnStartUp Then
                Me.Activate()
                WatchStart()
            End If
		Catch ex As Exception
			MsgBox("エラーが発生しました。", MsgBoxStyle.OKOnly, "エラー")
		End Try
	End Sub

	''' <summary>
	''' This is the ANSI PlaySound entry point, so the sound path is passed as an ANSI string.
	''' </summary>
	Public Declare Function PlaySoundFromFile Lib "winmm.dll" Alias "PlaySoundA" (ByVal pszSound As String, ByVal hmod As IntPtr, ByVal fdwSound As Integer) As Integer

    ''' <summary>
    ''' The Connect call blocks until the TCP handshake succeeds or throws, so success means only
    ''' that the port accepted a connection. The log text comes back through strResult, and Finally
    ''' closes the client on both paths.
    ''' </summary>
    Public Function ExecCheck(ByVal strHost As String, ByVal intPort As Integer, ByRef strResult As String) As Boolean
        Dim clnConnect As New Net.Sockets.TcpClient
        Try
            clnConnect.Connect(strHost, intPort)
            strResult = "○ " & Now & " " & strHost & ":" & intPort & " に接続できました"
            Return True
        Catch ex As Exception
            strResult = "× " & Now & " " & strHost & ":" & intPort & " に接続できませんでした。 エラー内容：" & ex.Message
            Return False
        Finally
            clnConnect.Close()
        End Try
    End Function

	Private Sub tmrCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheck.Tick
		' The timer is paused while a pass runs so that ticks cannot overlap, since the DoEvents
		' calls in CheckMain let other events run.
		tmrCheck.Enabled = False
		CheckMain()
		' mnuStop is enabled only while monitoring is on, so a WatchStop clicked during the pass
		' leaves the timer off.
		If mnuStop.Enabled = True Then
			tmrCheck.Enabled = True
		End If
	End Sub

	Private Sub CheckMain()
		Dim intCount As Integer
		Dim blnResult As Boolean
		Dim intLoc, intPort As Integer
		Dim strHost, strAction As String
		If strCheckservers.Length = 0 Then Exit Sub
		' The upper bound is Length - 2, which skips the empty trailing slot that LoadConfig adds.
		For intCount = 0 To strCheckservers.Length - 2
			' 接続確認
			Application.DoEvents()
			' The entry is split at its first colon. For "example.com:80", intLoc is 12, the host
			' is the first 11 characters, and Mid reads 14 - 12 = 2 characters from position 13,
			' giving port 80.
			intLoc = InStr(strCheckservers(intCount), ":")
			strHost = Microsoft.VisualBasic.Left(strCheckservers(intCount), intLoc - 1)
			intPort = CInt(Mid(strCheckservers(intCount), intLoc + 1, strCheckservers(intCount).Length - intLoc))
			blnResult = ExecCheck(strHost, intPort, strAction)
			LogWrite(strAction)
			clsLog.SelectedIndex = clsLog.Items.Count - 1
			If blnNGSound = True Then
				If blnResult = False Then
					If System.IO.File.Exists(strSoundFile) Then
						' The flag &H20001 is SND_FILENAME combined with SND_ASYNC, so the sound
						' plays from the file path without blocking the loop.
						PlaySoundFromFile(strSoundFile, IntPtr.Zero, &H20001)
					Else
						Beep()
					End If
				End If
			End If
			If blnNGMail = True Then
				If blnResult = False Then
					' Mail is sent per failed host, so three unreachable hosts in one pass produce
					' three mails.
					Call NGMailSend(strAction)
				End If
			End If
		Next
	End Sub

	Private Sub LoadConfig()
		Dim intCount As Integer
		Dim srLoad As System.IO.StreamReader
		Try
			If System.IO.File.Exists(strCheckserversFile) = True Then
				intCount = 0
				' ファイルを開く
				srLoad = New System.IO.StreamReader(strCheckserversFile, System.Text.Encoding.GetEncoding(932))
				' 読み込む
				dblCheckTime = srLoad.ReadLine
				blnStartUp = srLoad.ReadLine
				' EOFまで値を取得
				While srLoad.Peek > -1
					' Growing the array to intCount + 1 before each read keeps one extra empty
					' slot at the end, which the length checks elsewhere rely on.
					ReDim Preserve strCheckservers(intCount + 1)
					strCheckservers(intCount) = srLoad.ReadLine
					intCount += 1
				End While
				' ファイルを閉じる
				srLoad.Close()
			End If
			' notice.cfg is read by line position: sound flag, sound file, mail flag, sender,
			' recipient, SMTP server, subject.
			If System.IO.File.Exists(strNoticeFile) = True Then
				srLoad = New System.IO.StreamReader(strNoticeFile, System.Text.Encoding.GetEncoding(932))
				blnNGSound = srLoad.ReadLine
				strSoundFile = srLoad.ReadLine
				blnNGMail = srLoad.ReadLine
				strSender = srLoad.ReadLine
				strRecipient = srLoad.ReadLine
				strSMTPServer = srLoad.ReadLine
				strSubject = srLoad.ReadLine
				srLoad.Close()
			Else
				blnNGSound = False
				strSoundFile = ""
				blnNGMail = False
				strSender = "Notice@localhost"
				strRecipient = ""
				strSMTPServer = ""
				strSubject = "【警告】監視にてエラーを検知しました"
			End If
		Catch ex As Exception
			' srLoad may still hold a reader from the first file or be unset, so it is tested
			' before closing.
			If Not srLoad Is Nothing Then srLoad.Close()
			MsgBox("エラーが発生しました。設定ファイルが壊れている可能性があります。" & vbCrLf & Application.StartupPath & " にある、*.cfgファイルを削除することで、復旧が見込めます。", MsgBoxStyle.OKOnly, "エラー")
		End Try
	End Sub

	Private Sub NGMailSend(ByVal strBody As String)
		Try
			Dim mlMail As New System.Web.Mail.MailMessage
			mlMail.From = strSender
			mlMail.To = strRecipient
			mlMail.Subject = strSubject
			mlMail.Body = strBody
			' Code page 50220 is ISO-2022-JP, applied to the mail body.
			mlMail.BodyEncoding = System.Text.Encoding.GetEncoding(50220)
			mlMail.Priority = System.Web.Mail.MailPriority.High
			mlMail.Headers.Add("X-Mailer", "SeSeChecker " & strSoftVersion & " by alneria")
			System.Web.Mail.SmtpMail.SmtpServer = strSMTPServer
			System.Web.Mail.SmtpMail.Send(mlMail)
			LogWrite("◆ " & Now & " NGメールを送信しました。 宛先：" & strRecipient)
		Catch ex As Exception
			LogWrite("◆ " & Now & " NGメール送信中に、エラーが発生しました。通知設定を見直してください。")
		End Try
	End Sub

	Private Sub LogWrite(ByVal strWrite As String)
		Dim swLog As System.IO.StreamWriter
		' The file name is recomputed on each call, so entries written after midnight go to the
		' new day's file.
		strLogFile = Application.StartupPath & "\sesechecker" & Now.Year & Format(Now.Month, "00") & Format(Now.Day, "00") & ".log"
		' 書き込む
		swLog = New System.IO.StreamWriter(strLogFile, True, System.Text.Encoding.GetEncoding(932))
		swLog.WriteLine(strWrite)
		swLog.Close()
		' 追加する
		clsLog.Items.Add(strWrite, False)
		clsLog.SelectedIndex = clsLog.Items.Count - 1
		While clsLog.Items.Count > 1000
			clsLog.Items.RemoveAt(0)
		End While
	End Sub

	Private Sub mnuStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStart.Click
		WatchStart()
	End Sub

	Private Sub mnuStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStop.Click
		WatchStop()
	End Sub

	Private Sub FormRefresh()
		' While monitoring runs, the config and test menus are locked so that settings cannot
		' change under the timer.
		If tmrCheck.Enabled = True Then
			mnuStart.Enabled = False
			mnuStop.Enabled = True
			mnuWatchConfig.Enabled = False
            mnuNoticeConfig.Enabled = False
            mnuTest.Enabled = False
        Else
            ' タスク実行中と等しくない場合（常にリセット）
            If strCheckservers.Length > 1 Then
                mnuStart.Enabled = True
                mnuTest.Enabled = True
            Else
                mnuStart.Enabled = False
                mnuTest.Enabled = False
            End If
            mnuStop.Enabled = False
            mnuWatchConfig.Enabled = True
            mnuNoticeConfig.Enabled = True
        End If
	End Sub

	Private Sub mnuWatchConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWatchConfig.Click
		Dim frmConfig As New frmConfig
		' The timer is stopped before the modal dialog so that no check pass runs while settings
		' are being edited.
		tmrCheck.Enabled = False
		frmConfig.ShowDialog(Me)
		frmConfig.Dispose()
		FormRefresh()
	End Sub

	Private Sub mnuNoticeConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNoticeConfig.Click
		Dim frmNotification As New frmNotification
		tmrCheck.Enabled = False
		frmNotification.ShowDialog(Me)
		frmNotification.Dispose()
		FormRefresh()
	End Sub

	Private Sub mnuTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTest.Click
		LogWrite("◆ " & Now & " ========= テスト開始 =========")
		' The test runs one pass right away, whatever the timer state, bracketed by start and end
		' marks in the log.
		CheckMain()
		LogWrite("◆ " & Now & " ========= テスト終了 =========")
	End Sub

	Private Sub mnuEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEnd.Click
		Me.Close()
	End Sub

	Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		' The list is sized to the form minus fixed offsets for the border and menu.
		clsLog.Width = Me.Width - 16
		clsLog.Height = Me.Height - 54
		' Minimizing hides the window and shows the tray icon instead; the restore handlers undo
		' this.
		If Me.WindowState = FormWindowState.Minimized Then
			' 隠す
			Me.Visible = False
			' タスクトレイに表示する
			NotifyIconMain.Visible = True
		End If
	End Sub

	Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		' This writes directly to the file because the window is closing, and End then ends the
		' process.
		strLogFile = Application.StartupPath & "\sesechecker" & Now.Year & Format(Now.Month, "00") & Format(Now.Day, "00") & ".log"
		' 書き込む
		Dim swLog As New System.IO.StreamWriter(strLogFile, True, System.Text.Encoding.GetEncoding(932))
		swLog.WriteLine("◆ " & Now & " プログラムが終了されました。")
		swLog.Close()
		End
	End Sub

	Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim intAnswer As Integer
		intAnswer = MsgBox("プログラムを終了します。よろしいですか？", MsgBoxStyle.OKCancel, strSoftName)
		' Any answer other than OK cancels the close; both exit menus go through this prompt.
		If intAnswer <> vbOK Then
			e.Cancel = True
		End If
	End Sub

	Private Sub mnuVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVersion.Click
		MsgBox(strSoftName & " " & vbCrLf & "Version : " & strSoftVersion & vbCrLf & vbCrLf & "Presented by alneria", MsgBoxStyle.Information Or MsgBoxStyle.OKOnly, "バージョン情報")
	End Sub

	Private Sub mnuInTaskTray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInTaskTray.Click
		Me.WindowState = FormWindowState.Minimized
	End Sub

	Private Sub mnuNotifyExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotifyExit.Click
		Me.Close()
	End Sub

	Private Sub WatchStart()
		' The interval is in minutes and the timer uses milliseconds, so 5 minutes gives 300000.
		' The timer rejects a result below 1.
		tmrCheck.Interval = dblCheckTime * 60000
		tmrCheck.Enabled = True
		FormRefresh()
		LogWrite("◆ " & Now & " 監視を開始しました。")
	End Sub

	Private Sub WatchStop()
		tmrCheck.Enabled = False
		FormRefresh()
		LogWrite("◆ " & Now & " 監視を停止しました。")
	End Sub

	Private Sub mnuWindowNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWindowNormal.Click
		Me.Visible = True
		If Me.WindowState = FormWindowState.Minimized Then
			Me.WindowState = FormWindowState.Normal
		End If
		Me.Activate()
		NotifyIconMain.Visible = False
	End Sub

	Private Sub NotifyIconMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIconMain.MouseUp
		Me.Visible = True
		If Me.WindowState = FormWindowState.Minimized Then
			Me.WindowState = FormWindowState.Normal
		End If
		Me.Activate()
		' DoEvents lets the restored window finish showing before the tray icon is hidden.
		Application.DoEvents()
		NotifyIconMain.Visible = False
	End Sub

End Class
