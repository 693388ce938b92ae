' Settings dialog that edits a list of "host:port" entries, a check interval and a startup flag,
' and stores them in the file named by strCheckserversFile using code page 932. On load, the file
' is read into the controls in this order: the interval line, then the flag line, then one entry
' per line. If the file is absent, example values are shown instead. OK writes the same layout
' back and refills strCheckservers, or deletes an existing file when the list is empty. Key and
' text handlers limit the port and interval boxes to digits (plus a period for the interval) and
' five characters.
Imports System.IO
Imports System.Text
Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    'ホストの追加
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' If CLng below raises, execution continues with lngPort left at 0, which the range check
        ' then rejects.
        On Error Resume Next
        If txtPort.Text = "" Or txtHost.Text = "" Then
            MsgBox("ホスト名及び、ポート番号を入力してください。", MsgBoxStyle.Information, "通知")
            Exit Sub
        End If
        Dim i As Integer
        Dim lngPort As Long = CLng(txtPort.Text)
        ' The five-character limit still admits values such as 99999, so the range is checked here
        ' and the box reset to "1".
        If lngPort < 1 Or lngPort > 65535 Then
            MsgBox("ポート番号は、1～65535 の間で指定してください。", MsgBoxStyle.Information, "通知")
            txtPort.Text = "1"
            Exit Sub
        End If
        Dim flgAlready As Boolean = False
        ' The duplicate test compares the exact "host:port" text and selects every item in turn
        ' without stopping early.
        For i = 0 To lstHostPort.Items.Count - 1
            lstHostPort.SelectedIndex = i
            If lstHostPort.SelectedItem = txtHost.Text & ":" & txtPort.Text Then
                flgAlready = True
            End If
        Next i
        If flgAlready = True Then
            MsgBox("すでに登録されています。", MsgBoxStyle.Critical, "エラー")
            Exit Sub
        Else
            ' The new entry is selected and the boxes cleared so the next host can be typed
            ' straight away.
            lstHostPort.Items.Add(txtHost.Text & ":" & txtPort.Text)
            txtHost.Text = ""
            txtPort.Text = ""
            lstHostPort.SelectedIndex = lstHostPort.Items.Count - 1
            txtHost.Focus()
        End If

    End Sub

    '削除
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        On Error Resume Next
        Dim intIndex As Integer = 0
        ' With nothing selected this is -1; RemoveAt then fails and the error is skipped.
        intIndex = lstHostPort.SelectedIndex
        lstHostPort.Items.RemoveAt(intIndex)

        ' Keeps the selection at the same position, or moves it back one when the last item was
        ' removed; for example, removing index 2 of three items leaves two, so index 1 is
        ' selected.
        If intIndex < lstHostPort.Items.Count Then
            lstHostPort.SelectedIndex = intIndex
        Else
            lstHostPort.SelectedIndex = intIndex - 1
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lstHostPort.Items.Count <> 0 Then
            Dim i As Integer
            ' Opened with append set to False, so the previous file contents are replaced.
            Dim ConfStream As New StreamWriter(strCheckserversFile, False, System.Text.Encoding.GetEncoding(932)) '設定情報書き込み宣言
            Try
                ' The text is converted to Double for these comparisons; non-numeric text such as
                ' "." raises and reaches the Catch, which resets the interval to 3.
                If txtCheckTime.Text >= 0.02 And txtCheckTime.Text <= 99999 Then
                    dblCheckTime = CDbl(txtCheckTime.Text)
                Else
                    txtCheckTime.Text = 3
                    dblCheckTime = CDbl(txtCheckTime.Text)
                    MessageBox.Show("チェック間隔の指定が不適切です。間隔を[3分]に自動修正しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                txtCheckTime.Text = 3
                dblCheckTime = CDbl(txtCheckTime.Text)
                MessageBox.Show("チェック間隔の指定が不適切です。間隔を[3分]に自動修正しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Write order is interval, flag, then entries; frmConfig_Load reads the file back in
            ' exactly this order.
            ConfStream.WriteLine(dblCheckTime)       'チェック間隔を書き込む
            blnStartUp = chkStartUp.Checked           'チェックボックスの状態をもらう
            ConfStream.WriteLine(blnStartUp)          'チェックボックスの状態を書き込む
            ' ReDim to Count gives Count+1 slots; with three entries, indexes 0 to 2 are filled
            ' and index 3 stays Nothing.
            ReDim strCheckservers(lstHostPort.Items.Count)
            'ファイルに書き込み
            For i = 0 To lstHostPort.Items.Count - 1
                lstHostPort.SelectedIndex = i
                ConfStream.WriteLine(lstHostPort.SelectedItem)       '選択された値を書き込む
                strCheckservers(i) = CType(lstHostPort.SelectedItem, String)
            Next i
            ConfStream.Close()
        Else
            ' An empty list removes the saved file and shrinks strCheckservers to a single slot.
            If System.IO.File.Exists(strCheckserversFile) Then
                ReDim strCheckservers(0)
                Kill(strCheckserversFile)
            End If
        End If

    End Sub

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Enter adds the typed host rather than confirming the dialog.
        AcceptButton = btnAdd  'Enterキーを押されたときのボタンアクションの指定(ボタンを押す処理)
        Try
            If System.IO.File.Exists(strCheckserversFile) Then
                FormClear()
                Using ConfStream As New StreamReader(strCheckserversFile, System.Text.Encoding.GetEncoding(932)) '設定情報読み込み宣言
                ' Lines are converted implicitly to Double and Boolean; a malformed line raises
                ' and lands in the Catch message.
                dblCheckTime = ConfStream.ReadLine           'チェック間隔を読み込む
                txtCheckTime.Text = dblCheckTime             'チェック間隔に値をセット
                blnStartUp = ConfStream.ReadLine             'チェックボックスの状態を読み込む
                chkStartUp.Checked = blnStartUp              'チェックボックスに値をセット
                While ConfStream.Peek > -1
                    lstHostPort.Items.Add(ConfStream.ReadLine)
                End While
                ConfStream.Close()
                End Using
            Else
                FormClear()
                ' Without a file, example values are shown and the interval box takes the current
                ' dblCheckTime.
                txtHost.Text = "host.sampledomain.jp"
                txtPort.Text = "80"
                txtCheckTime.Text = dblCheckTime
            End If
        Catch ex As Exception
            MsgBox("エラーが発生しました。設定ファイルが壊れている可能性があります。" & vbNewLine & Application.StartupPath & " にある、*.cfgファイルを削除することで、復旧が見込めます。", MsgBoxStyle.OKOnly, "エラー")
        End Try

    End Sub

    'リスト、テキストボックスのクリア
    Private Sub FormClear()
        lstHostPort.Items.Clear()
        txtHost.Text = ""
        txtPort.Text = ""
        txtCheckTime.Text = ""
    End Sub

    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        ' Only typed keys are filtered here; pasted text still reaches TextChanged and the CLng in
        ' btnAdd_Click.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And Not (e.KeyChar = vbBack) Then
            '入力された文字が0～9でない、かつBackSpaceキーでもない時は
            'イベントをキャンセルする
            e.Handled = True
        End If
    End Sub

    Private Sub txtPort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPort.TextChanged
        txtPort.Text = Microsoft.VisualBasic.Left(txtPort.Text, 5)
        ' Replacing Text moves the caret, so it is put back at the end.
        txtPort.Select(txtPort.TextLength, 0)
    End Sub

    Private Sub txtCheckTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCheckTime.TextChanged
        txtCheckTime.Text = Microsoft.VisualBasic.Left(txtCheckTime.Text, 5)
        txtCheckTime.Select(txtCheckTime.TextLength, 0)
    End Sub

    Private Sub txtCheckTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCheckTime.KeyPress
        ' The period is allowed for fractional intervals; text with several periods fails
        ' conversion in btnOK_Click and falls back to 3.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And Not (e.KeyChar = vbBack) And Not (e.KeyChar = ".") Then
            '入力された文字が0～9でない、かつBackSpaceキーでもピリオドでもない時は
            'イベントをキャンセルする
            e.Handled = True
        End If
    End Sub


End Class
