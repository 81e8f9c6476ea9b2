Namespace Data.Info.Parameter

	''' <summary>
	''' Has the same password options as CLdfSetting but no code-page options. TxtDelimiter starts
	''' as the string "12", and the password is taken from the combo box unless changed.
	''' </summary>
	Friend Class CStructuredTextSetting

		''' <summary>
		''' 構造化テキストファイル設定情報編集
		''' </summary>
		Friend Property Edit() As Boolean

		''' <summary>
		''' デリミタ設定
		''' </summary>
		Friend Property TxtDelimiter() As String = "12"

		''' <summary>
		''' コンボボックス情報
		''' </summary>
		Friend Property CmbItem011() As String
		Friend Property CmbItem012() As String

		''' <summary>
		''' パスワードの暗号化チェックボックス
		''' </summary>
		Friend Property ChkPassword() As Boolean = False

		''' <summary>
		''' パスワードの選択ラジオボタン表示文字列
		''' </summary>
		Friend Property RdoPasswordComboBox() As Boolean = True

		''' <summary>
		''' コンボボックス情報
		''' </summary>
		Friend Property CmbPassword() As String

		''' <summary>
		''' パスワードの選択ラジオボタン表示文字列
		''' </summary>
		Friend Property RdoPasswordTextBox() As Boolean

		''' <summary>
		''' コンボボックス情報
		''' </summary>
		Friend Property TxtPassWord() As String

		''' <summary>
		''' コンボボックス情報
		''' </summary>
		Friend Property CmbItem03() As String
		Friend Property CmbItem04() As String

	End Class

End Namespace
