' Describes a range for obtaining data. It holds a Type string, a SpecifiedNo string and two
' CCommonOffsetRange objects, OffsetRange and IndexRange, each with a start and a length. The
' constructor gives each range its own instance, and Copy calls CCommonOffsetRange.Copy on both,
' so a copy and its source never share a range object. Equals compares the four members in
' declaration order and stops at the first difference.
Namespace Common
	''' <summary>取得範囲指定情報</summary>
	Public Class CCommonObtainCondition
#Region "メンバー変数"
		''' <summary>取得範囲指定タイプ</summary>
		Private myType As String
		''' <summary>取得範囲指定</summary>
		Private myOffsetRange As CCommonOffsetRange
		''' <summary>取得回数単数</summary>
		Private mySpecifiedNo As String
		''' <summary>取得範囲指定準規格</summary>
		Private myIndexRange As CCommonOffsetRange

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myType = ""
			'＊型
			myOffsetRange = New CCommonOffsetRange()
			mySpecifiedNo = ""
			'＊型
			myIndexRange = New CCommonOffsetRange()
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonObtainCondition
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonObtainCondition()

			With objResult
				.Type = Me.Type
				' CCommonOffsetRange.Copy builds a new object, so editing the copy's ranges leaves
				' this instance unchanged, and the copy's two ranges stay distinct from each
				' other.
				.OffsetRange = Me.OffsetRange.Copy
				.SpecifiedNo = Me.SpecifiedNo
				.IndexRange = Me.IndexRange.Copy
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
			With objInfo
				' objInfo and both range properties must be non-Nothing. The range checks go to
				' CCommonOffsetRange.Equals, which compares Start and then Length as text.
				If Me.Type.Equals(.Type) = False Then
					Return False
				ElseIf Me.OffsetRange.Equals(.OffsetRange) = False Then
					Return False
				ElseIf Me.SpecifiedNo.Equals(.SpecifiedNo) = False Then
					Return False
				ElseIf Me.IndexRange.Equals(.IndexRange) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals

		''' <summary>取得範囲指定タイプ</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property
		''' <summary>取得範囲指定</summary>
		Public Property OffsetRange() As CCommonOffsetRange
			Get
				Return myOffsetRange
			End Get
			Set(ByVal value As CCommonOffsetRange)
				myOffsetRange = value
			End Set
		End Property
		''' <summary>取得回数単数</summary>
		Public Property SpecifiedNo() As String
			Get
				Return mySpecifiedNo
			End Get
			Set(ByVal value As String)
				mySpecifiedNo = value
			End Set
		End Property
		''' <summary>取得範囲指定</summary>
		Public Property IndexRange() As CCommonOffsetRange
			Get
				Return myIndexRange
			End Get
			Set(ByVal value As CCommonOffsetRange)
				myIndexRange = value
			End Set
		End Property

	End Class 'CCommonObtainCondition
End Namespace
