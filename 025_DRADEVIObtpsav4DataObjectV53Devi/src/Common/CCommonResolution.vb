' Stores an X and a Y resolution as text, with a copy and an exact comparison of the pair. It has
' the same shape as CCommonDimension and CCommonSize but is kept as a separate type.
Namespace Common
	''' <summary>解像度(X,Y)情報</summary>
	Public Class CCommonResolution

#Region "メンバー変数"
		''' <summary>X</summary>
		Private myX As String
		''' <summary>Y</summary>
		Private myY As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myX = ""
			myY = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonResolution
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonResolution()

			With objResult
				.X = Me.X
				.Y = Me.Y
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonResolution) As Boolean
			With objInfo
				' objInfo must be non-Nothing. The values are compared as strings, so "600" and
				' "600.0" differ.
				If Me.X.Equals(.X) = False Then
					Return False
				ElseIf Me.Y.Equals(.Y) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals


		''' <summary>X</summary>
		Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal value As String)
				myX = value
			End Set
		End Property
		''' <summary>Y</summary>
		Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal value As String)
				myY = value
			End Set
		End Property

	End Class 'CCommonResolution
End Namespace
