' Holds a position adjustment as four flat strings: a direction and a value for each of the
' horizontal and vertical axes. Unlike CCommonPositionAdjust it nests no objects, so Copy is a
' plain field copy. Equals is a chain of four ordinal string comparisons in the order
' HorizontalAdjust, HorizontalValue, VerticalAdjust, VerticalValue. All values stay unparsed text.
Namespace Common
	''' <summary>座標情報(mm)</summary>
	Public Class CCommonPositionAdjustMM
#Region "メンバー変数"
		''' <summary>横調整方向</summary>
		Private myHorizontalAdjust As String
		''' <summary>横値</summary>
		Private myHorizontalValue As String
		''' <summary>縦調整方向</summary>
		Private myVerticalAdjust As String
		''' <summary>縦値</summary>
		Private myVerticalValue As String
#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myHorizontalAdjust = ""
			' All four start as empty strings, so fresh instances compare equal and no field
			' starts as Nothing.
			myHorizontalValue = ""
			myVerticalAdjust = ""
			myVerticalValue = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonPositionAdjustMM
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonPositionAdjustMM()

			With objResult
				' Strings are immutable, so this field-by-field assignment still yields an
				' independent copy.
				.HorizontalAdjust = Me.HorizontalAdjust
				.HorizontalValue = Me.HorizontalValue
				.VerticalAdjust = Me.VerticalAdjust
				.VerticalValue = Me.VerticalValue
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean
			With objInfo
				' objInfo must not be Nothing. Example: matching horizontal fields with
				' VerticalValue "2" against "3" return False only at the last test.
				If Me.HorizontalAdjust.Equals(.HorizontalAdjust) = False Then
					Return False
				ElseIf Me.HorizontalValue.Equals(.HorizontalValue) = False Then
					Return False
				ElseIf Me.VerticalAdjust.Equals(.VerticalAdjust) = False Then
					Return False
				ElseIf Me.VerticalValue.Equals(.VerticalValue) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True

		End Function 'Equals

		''' <summary>横調整方向</summary>
		Public Property HorizontalAdjust() As String
			Get
				Return myHorizontalAdjust
			End Get
			Set(ByVal value As String)
				myHorizontalAdjust = value
			End Set
		End Property

		''' <summary>横値</summary>
		Public Property HorizontalValue() As String
			Get
				Return myHorizontalValue
			End Get
			Set(ByVal value As String)
				myHorizontalValue = value
			End Set
		End Property

		''' <summary>縦調整方向</summary>
		Public Property VerticalAdjust() As String
			Get
				Return myVerticalAdjust
			End Get
			Set(ByVal value As String)
				myVerticalAdjust = value
			End Set
		End Property

		''' <summary>縦値</summary>
		Public Property VerticalValue() As String
			Get
				Return myVerticalValue
			End Get
			Set(ByVal value As String)
				myVerticalValue = value
			End Set
		End Property

	End Class 'CCommonPositionAdjustMM
End Namespace
