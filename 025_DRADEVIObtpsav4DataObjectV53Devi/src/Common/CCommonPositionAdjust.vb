' Combines a horizontal adjustment (CCommonHorizontal) and a vertical one (CCommonVertical) and
' passes copy and comparison on to them. Copy builds new children through their own Copy methods.
' Equals requires both children to report equal and checks the horizontal one first.
Namespace Common
	''' <summary>位置調整情報</summary>
	Public Class CCommonPositionAdjust
#Region "メンバー変数"
		''' <summary>横</summary>
		Private myHorizontal As CCommonHorizontal
		''' <summary>縦</summary>
		Private myVertical As CCommonVertical

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myHorizontal = New CCommonHorizontal()
			myVertical = New CCommonVertical()
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonPositionAdjust
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonPositionAdjust()

			With objResult
				' CCommonHorizontal.Copy returns a new instance, so the horizontal part of the
				' copy is independent of this one.
				.Horizontal = Me.Horizontal.Copy
				.Vertical = Me.Vertical.Copy
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean
			With objInfo
				' objInfo and both child properties must be non-Nothing.
				If Me.Horizontal.Equals(.Horizontal) = False Then
					Return False
				ElseIf Me.Vertical.Equals(.Vertical) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals


		''' <summary>横</summary>
		Public Property Horizontal() As CCommonHorizontal
			Get
				Return myHorizontal
			End Get
			Set(ByVal value As CCommonHorizontal)
				myHorizontal = value
			End Set
		End Property
		''' <summary>縦</summary>
		Public Property Vertical() As CCommonVertical
			Get
				Return myVertical
			End Get
			Set(ByVal value As CCommonVertical)
				myVertical = value
			End Set
		End Property

	End Class 'CCommonPositionAdjust
End Namespace
