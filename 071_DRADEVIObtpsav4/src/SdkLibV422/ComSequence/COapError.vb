Namespace SdkLibV422.ComSequence
	''' <summary>
	''' OAPエラー定義クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class COapError
		''' <summary>
		''' 異なるパスワード
		''' </summary>
		''' <remarks></remarks>
		Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"

		''' <summary>
		''' 検査データ数 上限超え
		''' </summary>
		''' <remarks></remarks>
		Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
	End Class
End Namespace
