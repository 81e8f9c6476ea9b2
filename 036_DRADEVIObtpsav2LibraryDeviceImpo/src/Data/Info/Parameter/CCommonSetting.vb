' Carries settings the caller of a form supplies (owner Form, message-box title, help path, Japan
' flag) and can duplicate them with Copy.
Imports System.Windows.Forms

Namespace Data.Info.Parameter
	''' <summary>
	''' フォーム呼び出し元から設定する各種設定情報クラス
	''' </summary>
	Public Class CCommonSetting

		''' <summary>
		''' 親画面
		''' </summary>
		Public Property ParentForm() As Form

		''' <summary>
		''' メッセージボックスタイトル
		''' </summary>
		Public Property MessageBoxTitle() As String

		''' <summary>
		''' ヘルプ用ファイルパス
		''' </summary>
		Public Property HelpPath() As String

		Public Property IsJapan() As Boolean

		Friend Function Copy() As CCommonSetting

			Dim instance As New CCommonSetting

			With instance
				' Only the reference is copied, so the source and the copy point at the same
				' parent Form.
				.ParentForm = ParentForm
				.MessageBoxTitle = MessageBoxTitle
				.HelpPath = HelpPath
				.IsJapan = IsJapan
			End With

			Return instance

		End Function

	End Class

End Namespace
