' Edits the sound and mail notification settings kept in Module1's shared fields. On load the
' fields are copied into the controls, and each group's inputs are enabled or disabled to follow
' its check box. OK writes the seven values as lines to strNoticeFile in code page 932
' (Shift-JIS), then copies them back to the fields, and the form stays open. Cancel closes without
' touching the fields, and Play previews the chosen wav file through winmm.
Option Strict Off
Option Explicit On 

Imports System.IO

Public Class frmNotification
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound to the ANSI entry point PlaySoundA, so the path string is marshalled in the system
    ''' code page.
    ''' </summary>
    Public Declare Function PlaySoundFromFile Lib "winmm.dll" Alias "PlaySoundA" _
       (ByVal pszSound As String, ByVal hmod As IntPtr, ByVal fdwSound As Integer) _
       As Integer

    Public Sub New()
        MyBase.New()

        '             Windows フォーム デザイナでこの呼び出しが要求されます。
        InitializeComponent()

        '             InitializeComponent() 呼び出しの後で、初期化を追加します。

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReference.Click
        With OpenFileDialog
            .RestoreDirectory = True
            .Filter = "すべてのファイル(*.*)|*.*|サウンドファイル(*.wav)|*.wav"
            .FilterIndex = 2
            If .ShowDialog() = DialogResult.OK Then
                ' The extension is compared in lower case, so ".wav", ".WAV" and ".Wav" all match.
                ' On rejection the text box keeps its earlier path.
                If LCase(Path.GetExtension(.FileName)) = ".wav" Then
                    txtSoundFile.Text = .FileName
                Else
                    MsgBox("wavファイルを選択してください。", , "エラー")
                    Exit Sub
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Runs only after the file has been written, so if the writer throws, the shared fields keep
    ''' their earlier values.
    ''' </summary>
    Private Sub FormToVariables()
        blnNGSound = chbNGSound.Checked
        strSoundFile = txtSoundFile.Text
        blnNGMail = chbNGMail.Checked
        strSender = txtSender.Text
        strRecipient = txtRecipient.Text
        strSMTPServer = txtSMTPServer.Text
        strSubject = txtSubject.Text

    End Sub

    Private Sub VariablesToForm()
        chbNGSound.Checked = blnNGSound
        txtSoundFile.Text = strSoundFile
        chbNGMail.Checked = blnNGMail
        txtSender.Text = strSender
        txtRecipient.Text = strRecipient
        txtSMTPServer.Text = strSMTPServer
        txtSubject.Text = strSubject

    End Sub

    ''' <summary>
    ''' Disables each group's inputs while its check box is clear. The text stays in the disabled
    ''' boxes and is still saved by OK.
    ''' </summary>
    Private Sub FormRefresh()
        If chbNGSound.Checked = False Then
            txtSoundFile.Enabled = False
            btnReference.Enabled = False
            btnPlay.Enabled = False
        Else
            txtSoundFile.Enabled = True
            btnReference.Enabled = True
            btnPlay.Enabled = True
        End If

        If chbNGMail.Checked = False Then
            txtSender.Enabled = False
            txtRecipient.Enabled = False
            txtSMTPServer.Enabled = False
            txtSubject.Enabled = False
        Else
            txtSender.Enabled = True
            txtRecipient.Enabled = True
            txtSMTPServer.Enabled = True
            txtSubject.Enabled = True
        End If

    End Sub

    Private Sub chbNGSound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbNGSound.CheckedChanged
        FormRefresh()

    End Sub

    Private Sub chbNGMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbNGMail.CheckedChanged
        FormRefresh()

    End Sub

    Private Sub frmNotification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AcceptButton = btnOK '         OK, Cancelボタンのデフォルト設定
        VariablesToForm()    '         変数をフォームにロード
        ' This call is needed because CheckedChanged fires only when setting a check box changes
        ' its state. A flag equal to the designer's initial value would otherwise leave the
        ' inputs' enabled state unset.
        FormRefresh()        '         フォームを更新

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim obj_StreamWriter As StreamWriter
        ' Passing False truncates any earlier file rather than appending to it.
        obj_StreamWriter = New StreamWriter(strNoticeFile, False, System.Text.Encoding.GetEncoding(932))

        ' Booleans are written in their string form, True or False, one value per line. This line
        ' order is the file layout and matches the field order in FormToVariables.
        obj_StreamWriter.WriteLine(chbNGSound.Checked)
        obj_StreamWriter.WriteLine(txtSoundFile.Text)
        obj_StreamWriter.WriteLine(chbNGMail.Checked)
        obj_StreamWriter.WriteLine(txtSender.Text)
        obj_StreamWriter.WriteLine(txtRecipient.Text)
        obj_StreamWriter.WriteLine(txtSMTPServer.Text)
        obj_StreamWriter.WriteLine(txtSubject.Text)

        obj_StreamWriter.Close()

        FormToVariables()

    End Sub

    Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click
        Try
            If System.IO.File.Exists(txtSoundFile.Text) = True Then
                ' &H20001 combines SND_FILENAME (&H20000), which makes the string a file path,
                ' with SND_ASYNC (&H1), so the call returns at once while the sound plays.
                PlaySoundFromFile(txtSoundFile.Text, _
                               IntPtr.Zero, &H20001)
            Else
                MsgBox("サウンドファイルが見つかりません。", , "エラー")
            End If
        Catch ex As Exception
            MsgBox("エラーが発生しました。ファイルをもう一度確認してください。", , "エラー")
        End Try

    End Sub

End Class
