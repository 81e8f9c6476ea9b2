' Describes a horizontal setting through three strings, Enable, Direction and Value, with a copy
' and a comparison. CCommonPositionAdjust holds one of these and reaches it through its own Copy
' and Equals. Any field added here therefore has to be handled in both methods for the outer
' object to stay correct.
Namespace Common
	''' <summary>横属性情報</summary>
	Public Class CCommonHorizontal
#Region "メンバー変数"
		''' <summary>有効</summary>
		Private myEnable As String
		''' <summary>方向</summary>
		Private myDirection As String
		''' <summary>値</summary>
		Private myValue As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myEnable = ""
			myDirection = ""
			myValue = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonHorizontal
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonHorizontal()

			With objResult
				' Strings are immutable, so these assignments leave the copy independent of the
				' original.
				.Enable = Me.Enable
				.Direction = Me.Direction
				.Value = Me.Value
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
			With objInfo
				' Checks Enable, then Direction, then Value with ordinal string comparison and
				' returns False at the first difference. objInfo must not be Nothing.
				If Me.Enable.Equals(.Enable) = False Then
					Return False
				ElseIf Me.Direction.Equals(.Direction) = False Then
					Return False
				ElseIf Me.Value.Equals(.Value) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals

		''' <summary>有効</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property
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

	End Class 'CCommonHorizontal
End Namespace
