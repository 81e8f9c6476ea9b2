Namespace Data.Info.Parameter

	''' <summary>
	''' By default the password comes from the combo box and the file's own code page is used.
	''' CodePageUtf8, CodePageDefault and CodePageManual work as one choice, but nothing here keeps
	''' only one True.
	''' </summary>
	Friend Class CLdfSetting

		''' <summary>
		''' ＬＤＩＦファイル設定情報編集
		''' </summary>
		Friend Property Edit() As Boolean

		''' <summary>
		''' コンボボックス情報
		''' </summary>
		Friend Property CmbItem01() As String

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

        ''' <summary>
        ''' ＬＤＩＦファイル設定情報(文字コード) UTF-8
        ''' </summary>
        Friend Property CodePageUtf8() As Boolean = False

		''' <summary>
		''' ＬＤＩＦファイル設定情報(ファイルの文字コード)
		''' </summary>
		Friend Property CodePageDefault() As Boolean = True
		''' <summary>
		''' The code and name pairs start as 0 and Nothing and are not updated when the flags
		''' change.
		''' </summary>
		Friend Property CodePageDefaultCode() As Integer
		Friend Property CodePageDefaultName() As String

		''' <summary>
		''' ＬＤＩＦファイル設定情報 (指定する文字コード)
		''' </summary>
		Friend Property CodePageManual() As Boolean = False
		Friend Property CodePageManualCode() As Integer
		Friend Property CodePageManualName() As String

	End Class

End Namespace
