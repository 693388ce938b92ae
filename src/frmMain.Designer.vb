Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナ で生成されたコード "

	'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

    Friend WithEvents clsLog As System.Windows.Forms.CheckedListBox
    Friend WithEvents tmrCheck As System.Windows.Forms.Timer
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenuNotify As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents NotifyIconMain As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuEnd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuService As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVersion As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStart As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNoticeConfig As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWatchConfig As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetting As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInTaskTray As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNotifyExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWindowNormal As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager( _
            GetType(frmMain))
        Me.clsLog = New System.Windows.Forms.CheckedListBox
        Me.tmrCheck = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuEnd = New System.Windows.Forms.MenuItem
        Me.mnuService = New System.Windows.Forms.MenuItem
        Me.mnuStart = New System.Windows.Forms.MenuItem
        Me.mnuStop = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuInTaskTray = New System.Windows.Forms.MenuItem
        Me.mnuSetting = New System.Windows.Forms.MenuItem
        Me.mnuWatchConfig = New System.Windows.Forms.MenuItem
        Me.mnuNoticeConfig = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuTest = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuVersion = New System.Windows.Forms.MenuItem
        Me.NotifyIconMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuNotify = New System.Windows.Forms.ContextMenu
        Me.mnuWindowNormal = New System.Windows.Forms.MenuItem
        Me.mnuNotifyExit = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'clsLog
        '
        Me.clsLog.Location = New System.Drawing.Point(4, 4)
        Me.clsLog.Name = "clsLog"
        Me.clsLog.Size = New System.Drawing.Size(628, 144)
        Me.clsLog.TabIndex = 3
        '
        'tmrCheck
        '
        Me.tmrCheck.Interval = 180000
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuService, Me.mnuView, Me.mnuSetting, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEnd})
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuEnd
        '
        Me.mnuEnd.Index = 0
        Me.mnuEnd.Text = "終了(&X)..."
        '
        'mnuService
        '
        Me.mnuService.Index = 1
        Me.mnuService.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuStart, Me.mnuStop})
        Me.mnuService.Text = "動作(&E)"
        '
        'mnuStart
        '
        Me.mnuStart.Index = 0
        Me.mnuStart.Text = "開始(&S)"
        '
        'mnuStop
        '
        Me.mnuStop.Index = 1
        Me.mnuStop.Text = "停止(&F)"
        '
        'mnuView
        '
        Me.mnuView.Index = 2
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInTaskTray})
        Me.mnuView.Text = "表示(&V)"
        '
        'mnuInTaskTray
        '
        Me.mnuInTaskTray.Index = 0
        Me.mnuInTaskTray.Text = "タスクトレイに入れる(&T)"
        '
        'mnuSetting
        '
        Me.mnuSetting.Index = 3
        Me.mnuSetting.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWatchConfig, Me.mnuNoticeConfig, Me.MenuItem10, Me.mnuTest})
        Me.mnuSetting.Text = "設定(&S)"
        '
        'mnuWatchConfig
        '
        Me.mnuWatchConfig.Index = 0
        Me.mnuWatchConfig.Text = "監視設定(&C)..."
        '
        'mnuNoticeConfig
        '
        Me.mnuNoticeConfig.Index = 1
        Me.mnuNoticeConfig.Text = "通知設定(&N)..."
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "-"
        '
        'mnuTest
        '
        Me.mnuTest.Index = 3
        Me.mnuTest.Text = "テスト実行(&T)"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 4
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVersion})
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuVersion
        '
        Me.mnuVersion.Index = 0
        Me.mnuVersion.Text = "バージョン情報(&V)..."
        '
        'NotifyIconMain
        '
        Me.NotifyIconMain.ContextMenu = Me.ContextMenuNotify
        Me.NotifyIconMain.Icon = CType(resources.GetObject("NotifyIconMain.Icon"), System.Drawing.Icon)
        Me.NotifyIconMain.Text = "NotifyIconMain"
        '
        'ContextMenuNotify
        '
        Me.ContextMenuNotify.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWindowNormal, Me.mnuNotifyExit})
        '
        'mnuWindowNormal
        '
        Me.mnuWindowNormal.Index = 0
        Me.mnuWindowNormal.Text = "元に戻す(&N)"
        '
        'mnuNotifyExit
        '
        Me.mnuNotifyExit.Index = 1
        Me.mnuNotifyExit.Text = "終了(&X)..."
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(636, 153)
        Me.Controls.Add(Me.clsLog)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.Name = "frmMain"
        Me.Text = "SeSeChecker"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
