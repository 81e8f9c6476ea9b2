' Carries five text settings for a shared GUI: UsingCommonGui, ShowSaveCheck, UserChecked, Title
' and Language. It offers a copy and a field-by-field comparison of them. Every field is a String
' that starts as an empty string, which lets Equals call String.Equals on each one without a
' Nothing check. Values are stored as given, and nothing here parses or validates them.
Namespace Common
	''' <summary>Common情報</summary>
	Public Class CCommonCommonGUIFlg
#Region "メンバー変数"
		''' <summary>共通GUI利用フラグ</summary>
		Private myUsingCommonGui As String
		''' <summary>保存有無チェックボックス表示</summary>
		Private myShowSaveCheck As String
		''' <summary>
		''' Has no summary but is handled like the other fields: it starts empty and is copied and
		''' compared with them.
		''' </summary>
		Private myUserChecked As String
		''' <summary>タイトル</summary>
		Private myTitle As String
		''' <summary>言語</summary>
		Private myLanguage As String
#End Region

		''' <summary>共通GUI利用フラグ</summary>
		Public Property UsingCommonGui() As String
			Get
				Return myUsingCommonGui
			End Get
			Set(ByVal value As String)
				myUsingCommonGui = value
			End Set
		End Property
		''' <summary>保存有無チェックボックス表示</summary>
		Public Property ShowSaveCheck() As String
			Get
				Return myShowSaveCheck
			End Get
			Set(ByVal value As String)
				myShowSaveCheck = value
			End Set
		End Property
		Public Property UserChecked() As String
			Get
				Return myUserChecked
			End Get
			Set(ByVal value As String)
				myUserChecked = value
			End Set
		End Property
		''' <summary>タイトル</summary>
		Public Property Title() As String
			Get
				Return myTitle
			End Get
			Set(ByVal value As String)
				myTitle = value
			End Set
		End Property
		''' <summary>言語</summary>
		Public Property Language() As String
			Get
				Return myLanguage
			End Get
			Set(ByVal value As String)
				myLanguage = value
			End Set
		End Property
#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myUsingCommonGui = ""
			' Empty rather than Nothing, so Equals never dereferences a null field unless a setter
			' later assigns Nothing.
			myShowSaveCheck = ""
			myUserChecked = ""
			myTitle = ""
			myLanguage = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成
		''' <returns>コピーされたオブジェクト</returns>
		''' </summary>
		Public Function Copy() As CCommonCommonGUIFlg
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonCommonGUIFlg()

			' Strings are immutable in .NET, so sharing the same references still gives the copy
			' independent values.
			With objResult
				.UsingCommonGui = Me.UsingCommonGui
				.ShowSaveCheck = Me.ShowSaveCheck
				.UserChecked = Me.UserChecked
				.Title = Me.Title
				.Language = Me.Language
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
			' String.Equals(String) is ordinal and case-sensitive, so "JA" and "ja" differ.
			' objInfo and this instance's five strings must not be Nothing.
			With objInfo
				If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then
					Return False
				ElseIf Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
					Return False
				ElseIf Me.UserChecked.Equals(.UserChecked) = False Then
					Return False
				ElseIf Me.Title.Equals(.Title) = False Then
					Return False
				ElseIf Me.Language.Equals(.Language) = False Then
					Return False
				End If

			End With

			'戻り値
			Equals = True
		End Function 'Equals
	End Class 'CCommonCommonGUIFlg
End Namespace
