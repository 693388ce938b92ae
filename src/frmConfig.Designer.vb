Partial Public Class frmConfig

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstHostPort As System.Windows.Forms.ListBox
    Friend WithEvents chkStartUp As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCheckTime As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConfig))
        Me.lstHostPort = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtHost = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCheckTime = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkStartUp = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstHostPort
        '
        Me.lstHostPort.ItemHeight = 12
        Me.lstHostPort.Location = New System.Drawing.Point(28, 124)
        Me.lstHostPort.Name = "lstHostPort"
        Me.lstHostPort.Size = New System.Drawing.Size(224, 184)
        Me.lstHostPort.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "チェックするホスト及びポート番号リスト"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 316)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 12)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "ホスト名"
        '
        'txtHost
        '
        Me.txtHost.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtHost.Location = New System.Drawing.Point(28, 332)
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(136, 19)
        Me.txtHost.TabIndex = 13
        Me.txtHost.Text = "txtHost"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(172, 316)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 12)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "ポート番号"
        '
        'txtPort
        '
        Me.txtPort.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPort.Location = New System.Drawing.Point(192, 332)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(60, 19)
        Me.txtPort.TabIndex = 15
        Me.txtPort.Text = "txtPort"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(28, 364)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(104, 24)
        Me.btnAdd.TabIndex = 20
        Me.btnAdd.Text = "追加(&A)"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(148, 364)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(104, 24)
        Me.btnDelete.TabIndex = 21
        Me.btnDelete.Text = "削除(&D)"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(148, 404)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(104, 24)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "キャンセル"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(28, 404)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(104, 24)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "O K"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "チェック間隔(&I)"
        '
        'txtCheckTime
        '
        Me.txtCheckTime.Location = New System.Drawing.Point(104, 16)
        Me.txtCheckTime.Name = "txtCheckTime"
        Me.txtCheckTime.Size = New System.Drawing.Size(80, 19)
        Me.txtCheckTime.TabIndex = 3
        Me.txtCheckTime.Text = "txtCheckTime"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(192, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "分"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCheckTime)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkStartUp)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 72)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "全体設定"
        '
        'chkStartUp
        '
        Me.chkStartUp.Location = New System.Drawing.Point(16, 44)
        Me.chkStartUp.Name = "chkStartUp"
        Me.chkStartUp.Size = New System.Drawing.Size(188, 16)
        Me.chkStartUp.TabIndex = 5
        Me.chkStartUp.Text = "起動と同時に監視を開始する(&S)"
        '
        'frmConfig
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(282, 451)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtHost)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstHostPort)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "監視設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
