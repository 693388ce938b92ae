' Holds program-wide settings in public module fields that every form can share without passing
' them around. The notification fields are copied into frmNotification's controls when it loads,
' and are overwritten from those controls after its OK button saves them to strNoticeFile.
Option Strict Off
Option Explicit On 

Imports Microsoft.VisualBasic.FileIO

Module Module1
    '------------------変数の宣言---------------------
    ' 一般変数
    Public strCheckservers(0) As String                            ' 監視するサーバを格納する
    Public dblCheckTime As Double = 3     ' 監視間隔を格納する
    Public blnStartUp As Boolean = False        ' 自動起動フラグを格納する
    Public strSoftName As String = "明日もきっと監視する"                  ' アプリケーション名を格納する
    Public strSoftVersion As String = "1.2.3"                 ' アプリケーションバージョンを格納する
    Public strCheckserversFile As String           ' 監視サーバコンフィグファイル名を格納する
    Public strLogFile As String                    ' ログファイル名を格納する

    ' 通知設定用
    Public strNotify As String = "明日もきっと監視する"
    ''' <summary>
    ''' Has no default, so it must be set before the notification form's OK button is used, because
    ''' that handler opens a writer on this path.
    ''' </summary>
    Public strNoticeFile As String
    Public blnNGSound As Boolean                   ' 音を鳴らすフラグを格納する
    Public strSoundFile As String                  ' 音をなすファイルを格納する
    Public blnNGMail As Boolean                    ' メール送信（トリガー）を格納する
    Public strSender As String                     ' 送信元アドレスを格納する
    Public strRecipient As String                  ' 送信宛先アドレスを格納する
    Public strSMTPServer As String                        ' SMTPサーバを格納する
    Public strSubject As String               ' メールのサブジェクトを格納する

End Module
