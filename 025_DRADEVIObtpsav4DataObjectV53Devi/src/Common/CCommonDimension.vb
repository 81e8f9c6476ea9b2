' Stores an X and a Y extent as text and supports copy and exact comparison of the pair. The
' values are never parsed, so Equals treats "10" and "10.0" as different dimensions.
Namespace Common
	''' <summary>
	''' 長さ（X、Y）情報
	''' </summary>
	Public Class CCommonDimension
#Region "メンバー変数"
		''' <summary>幅</summary>
		Private myX As String
		''' <summary>高さ</summary>
		Private myY As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myX = ""
			' Both start empty, so two fresh instances compare equal and Equals meets no Nothing
			' field unless one is assigned later.
			myY = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonDimension
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonDimension()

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
		Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
			With objInfo
				' objInfo must not be Nothing. X is compared before Y, and both must match
				' exactly.
				If Me.X.Equals(.X) = False Then
					Return False
				ElseIf Me.Y.Equals(.Y) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals

		''' <summary>幅</summary>
		Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal value As String)
				myX = value
			End Set
		End Property

		''' <summary>高さ</summary>
		Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal value As String)
				myY = value
			End Set
		End Property

	End Class 'CCommonDimension
End Namespace
