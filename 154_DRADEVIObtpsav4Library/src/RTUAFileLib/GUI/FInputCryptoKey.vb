' Collects an encryption key through a modal dialog: OK copies the typed text into Password and
' closes with OK, while Cancel closes without touching it. Load applies the shared form style and
' the help folder used by the help link.
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Utility

Namespace RTUAFileLib.GUI
''' <summary>
''' 暗号鍵を入力するダイアログです。
''' </summary>
Public Class FInputCryptoKey

	'----------------------------------------------------------------------
	' プロパティ
	'----------------------------------------------------------------------
    Private _password As String = ""

	''' <summary>パスワード<br/>
	''' 初期値:""
	''' </summary>
	Public Property Password() As String
		Get
			Return _password
		End Get
		Set(ByVal value As String)
			_password = value
		End Set
	End Property

	'----------------------------------------------------------------------
	' イベント処理
	'----------------------------------------------------------------------

	''' <summary>
	''' 表示可能なASCII文字のみかどうかチェック
	''' </summary>
	''' <returns>表示可能なASCII文字のみならTrue、そうでなければFalse</returns>
	Private Function IsAsciiOnly(ByVal str As String) As Boolean
		' The range covers space through tilde, and + requires at least one character, so an empty
		' string, a tab or any non-ASCII character returns False.
		Return System.Text.RegularExpressions.Regex.IsMatch(str, "^[\x20-\x7E]+$")
	End Function

	''' <summary>
	''' OKボタンが押されたときの処理です。
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' Taken as typed, with no trimming or character check.
		_password = Me.txtPassword.Text
		Me.DialogResult = DialogResult.OK
	End Sub

	''' <summary>
	''' キャンセルされた時の処理です。
	''' </summary>
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Password keeps its earlier value here.
		Me.DialogResult = DialogResult.Cancel
	End Sub

	''' <summary>
	''' ロード処理
	''' </summary>
	Private Sub FInputCryptoKey_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		'フォームの設定
		FormUtility.SetCommonFormStyle(Me, Me.ToolTip1)
		Me.HelpProvider1.HelpNamespace = RTUAFileLibConst.HELP_FOLDER
	End Sub

	''' <summary>
	''' ヘルプリンククリックされた時の処理です。<br/>
	''' コンテキストヘルプが表示されます。
	''' </summary>
	Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
		Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
	End Sub
End Class
End Namespace
