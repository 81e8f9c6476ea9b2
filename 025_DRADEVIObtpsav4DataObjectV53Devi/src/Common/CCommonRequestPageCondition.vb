' Describes a requested page range through three members: a Type string, a RequestRange held as a
' CCommonOffsetRange, and a SpecifiedPage string. It mirrors CCommonObtainCondition but has a
' single range. Copy duplicates that range through CCommonOffsetRange.Copy, so copies never share
' it. Equals checks Type, then the range, then SpecifiedPage.
Namespace Common
	Public Class CCommonRequestPageCondition
#Region "メンバー変数"
		''' <summary>要求範囲指定タイプ</summary>
		Private myType As String
		''' <summary>要求範囲指定</summary>
		Private myRequestRange As CCommonOffsetRange
		'''<summary>要求回数</summary>
		Private mySpecifiedPage As String
#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myType = ""
			' A fresh range for each instance keeps RequestRange from being shared between
			' objects.
			myRequestRange = New CCommonOffsetRange()
			mySpecifiedPage = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonRequestPageCondition
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonRequestPageCondition()

			With objResult
				.Type = Me.Type
				.RequestRange = Me.RequestRange.Copy
				.SpecifiedPage = Me.SpecifiedPage
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonRequestPageCondition) As Boolean
			With objInfo
				' objInfo and RequestRange must be non-Nothing. The range comparison checks its
				' Start and Length as text.
				If Me.Type.Equals(.Type) = False Then
					Return False
				ElseIf Me.RequestRange.Equals(.RequestRange) = False Then
					Return False
				ElseIf Me.SpecifiedPage.Equals(.SpecifiedPage) = False Then
					Return False
				End If
			End With

			Equals = True
		End Function 'Equals

#Region "プロパティ"
		''' <summary>要求範囲指定タイプ</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property
		''' <summary>要求範囲指定</summary>
		Public Property RequestRange() As CCommonOffsetRange
			Get
				Return myRequestRange
			End Get
			Set(ByVal value As CCommonOffsetRange)
				myRequestRange = value
			End Set
		End Property
		''' <summary>要求回数</summary>
		Public Property SpecifiedPage() As String
			Get
				Return mySpecifiedPage
			End Get
			Set(ByVal value As String)
				mySpecifiedPage = value
			End Set
		End Property
#End Region

	End Class 'CCommonRequestPageCondition
End Namespace
