' Holds a Start and a Length as strings, with a copy and an exact comparison.
' CCommonObtainCondition and CCommonRequestPageCondition embed it for their ranges. Neither value
' is parsed, so no range or overflow check happens here.
Namespace Common
	''' <summary>取得・要求範囲指定情報</summary>
	Public Class CCommonOffsetRange
#Region "メンバー変数"
		''' <summary>開始位置</summary>
		Private myStart As String
		''' <summary>取得回数可変長文字列</summary>
		Private myLength As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myStart = ""
			myLength = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonOffsetRange
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonOffsetRange()

			With objResult
				' Strings are immutable, so these assignments give an independent copy.
				.Start = Me.Start
				.Length = Me.Length
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
			With objInfo
				' objInfo must not be Nothing, and Start is compared before Length.
				If Me.Start.Equals(.Start) = False Then
					Return False
				ElseIf Me.Length.Equals(.Length) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals


		''' <summary>開始位置</summary>
		Public Property Start() As String
			Get
				Return myStart
			End Get
			Set(ByVal value As String)
				myStart = value
			End Set
		End Property
		''' <summary>取得回数可変長文字列</summary>
		Public Property Length() As String
			Get
				Return myLength
			End Get
			Set(ByVal value As String)
				myLength = value
			End Set
		End Property

	End Class 'CCommonOffsetRange
End Namespace
