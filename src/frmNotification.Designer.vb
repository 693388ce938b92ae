Partial Class frmNotification

#Region " Windows フォーム デザイナで生成されたコード "

    '             フォームは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '             Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSoundFile As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRecipient As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSender As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnReference As System.Windows.Forms.Button
    Friend WithEvents chbNGSound As System.Windows.Forms.CheckBox
    Friend WithEvents chbNGMail As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents btnPlay As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNotification))
        Me.chbNGSound = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSoundFile = New System.Windows.Forms.TextBox
        Me.chbNGMail = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRecipient = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSender = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.btnReference = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.btnPlay = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'chbNGSound
        '
        Me.chbNGSound.Location = New System.Drawing.Point(20, 24)
        Me.chbNGSound.Name = "chbNGSound"
        Me.chbNGSound.Size = New System.Drawing.Size(144, 16)
        Me.chbNGSound.TabIndex = 0
        Me.chbNGSound.Text = "NGの時、音を鳴らす(&S)"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(28, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "サウンドファイル(wav形式)："
        '
        'txtSoundFile
        '
        Me.txtSoundFile.Location = New System.Drawing.Point(164, 44)
        Me.txtSoundFile.Name = "txtSoundFile"
        Me.txtSoundFile.Size = New System.Drawing.Size(192, 19)
        Me.txtSoundFile.TabIndex = 1
        Me.txtSoundFile.Text = "txtSoundFile"
        '
        'chbNGMail
        '
        Me.chbNGMail.Location = New System.Drawing.Point(20, 88)
        Me.chbNGMail.Name = "chbNGMail"
        Me.chbNGMail.Size = New System.Drawing.Size(176, 16)
        Me.chbNGMail.TabIndex = 4
        Me.chbNGMail.Text = "NGの時、メールで通知する(&M)"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(124, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "宛先："
        '
        'txtRecipient
        '
        Me.txtRecipient.Location = New System.Drawing.Point(164, 128)
        Me.txtRecipient.Name = "txtRecipient"
        Me.txtRecipient.Size = New System.Drawing.Size(260, 19)
        Me.txtRecipient.TabIndex = 6
        Me.txtRecipient.Text = "txtRecipient"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(112, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "送信元："
        '
        'txtSender
        '
        Me.txtSender.Location = New System.Drawing.Point(164, 108)
        Me.txtSender.Name = "txtSender"
        Me.txtSender.Size = New System.Drawing.Size(260, 19)
        Me.txtSender.TabIndex = 5
        Me.txtSender.Text = "txtSender"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(232, 228)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "O K"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(340, 228)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "キャンセル"
        '
        'btnReference
        '
        Me.btnReference.Location = New System.Drawing.Point(364, 44)
        Me.btnReference.Name = "btnReference"
        Me.btnReference.Size = New System.Drawing.Size(60, 20)
        Me.btnReference.TabIndex = 2
        Me.btnReference.Text = "参照(&R)..."
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(88, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "SMTPサーバ："
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(164, 148)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(260, 19)
        Me.txtSMTPServer.TabIndex = 7
        Me.txtSMTPServer.Text = "txtSMTPServer"
        '
        'btnPlay
        '
        Me.btnPlay.Location = New System.Drawing.Point(364, 68)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(60, 20)
        Me.btnPlay.TabIndex = 3
        Me.btnPlay.Text = "再生(&P)"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(128, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(296, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "※ 宛先は、セミコロン(;)で区切ることで、複数指定可能です"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(124, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "件名："
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(164, 168)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(260, 19)
        Me.txtSubject.TabIndex = 14
        Me.txtSubject.Text = "txtSubject"
        '
        'frmNotification
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(446, 259)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.txtSMTPServer)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnReference)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtSender)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRecipient)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chbNGMail)
        Me.Controls.Add(Me.txtSoundFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chbNGSound)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNotification"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "通知設定"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
