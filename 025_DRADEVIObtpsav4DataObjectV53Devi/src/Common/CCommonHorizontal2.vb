' Has the same shape as CCommonHorizontal but keeps only Direction and Value, with no Enable
' field. It offers a copy and an ordinal comparison of those two strings.
Namespace Common
	''' <summary>横属性情報</summary>
	Public Class CCommonHorizontal2
#Region "メンバー変数"
		''' <summary>方向</summary>
		Private myDirection As String
		''' <summary>値</summary>
		Private myValue As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myDirection = ""
			' Both fields begin empty, so a new instance compares equal to another new one.
			myValue = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonHorizontal2
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonHorizontal2()

			With objResult
				.Direction = Me.Direction
				.Value = Me.Value
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
			With objInfo
				' objInfo must be non-Nothing. Direction must match before Value is compared, and
				' a difference in either gives False.
				If Me.Direction.Equals(.Direction) = False Then
					Return False
				ElseIf Me.Value.Equals(.Value) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals

		''' <summary>方向</summary>
		Public Property Direction() As String
			Get
				Return myDirection
			End Get
			Set(ByVal value As String)
				myDirection = value
			End Set
		End Property
		''' <summary>値</summary>
		Public Property Value() As String
			Get
				Return myValue
			End Get
			Set(ByVal value As String)
				myValue = value
			End Set
		End Property

	End Class 'CCommonHorizontal2
End Namespace
