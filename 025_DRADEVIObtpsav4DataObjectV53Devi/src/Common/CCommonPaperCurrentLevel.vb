' Holds a paper remaining level as two strings: a percentage in LevelPer and a state in
' LevelState. It offers a copy and an exact comparison of them. The XmlType attribute makes
' XmlSerializer name this type CurrentLevel instead of using the class name. The public
' parameterless constructor is what that serializer needs to create instances.
Namespace Common
	''' <summary>用紙残量情報</summary>
	<Xml.Serialization.XmlType("CurrentLevel")> _
	Public Class CCommonPaperCurrentLevel

#Region "メンバー変数"
		''' <summary>残量レベル[%]</summary>
		Private myLevelPer As String
		''' <summary>残量状態</summary>
		Private myLevelState As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myLevelPer = ""
			myLevelState = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonPaperCurrentLevel
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonPaperCurrentLevel()

			With objResult
				.LevelPer = Me.LevelPer
				.LevelState = Me.LevelState
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean
			With objInfo
				' LevelPer is compared as text, so "50" and "050" differ. objInfo must not be
				' Nothing.
				If Me.LevelPer.Equals(.LevelPer) = False Then
					Return False
				ElseIf Me.LevelState.Equals(.LevelState) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals


		''' <summary>残量レベル[%]</summary>
		Public Property LevelPer() As String
			Get
				Return myLevelPer
			End Get
			Set(ByVal value As String)
				myLevelPer = value
			End Set
		End Property
		''' <summary>残量状態</summary>
		Public Property LevelState() As String
			Get
				Return myLevelState
			End Get
			Set(ByVal value As String)
				myLevelState = value
			End Set
		End Property

	End Class 'CCommonPaperCurrentLevel
End Namespace
