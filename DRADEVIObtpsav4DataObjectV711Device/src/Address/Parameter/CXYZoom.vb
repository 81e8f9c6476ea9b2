' Holds X and Y magnification values as text, both starting at and resetting to 1. Copy, Equals
' and SetDefault cover exactly these two fields.
Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType("XYZoom")> _
	Public Class CXYZoom
#Region "宣言"
		''' <summary>X(String)</summary>
		Private myX As String
		''' <summary>Y(String)</summary>
		Private myY As String
#End Region
#Region "Public Property"
		Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal Value As String)
				myX = Value
			End Set
		End Property

		Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal Value As String)
				myY = Value
			End Set
		End Property
#End Region

#Region "Public Method"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			' Stored as the text 1, the same value SetDefault restores.
			myX = "1"
			myY = "1"
		End Sub
		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CXYZoom
			Dim objInfo As New CXYZoom
			objInfo.X = Me.X
			objInfo.Y = Me.Y
			Return (objInfo)
		End Function
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
			With objInfo
				' Ordinal string comparison with no numeric parsing, so "1" and "1.0" are unequal
				' here even though both parse to the same number. objInfo must not be Nothing.
				If Me.X.Equals(.X) = False Then Return False
				If Me.Y.Equals(.Y) = False Then Return False
			End With
			Return True
		End Function
		''' <summary>
		''' デフォルト値をセットする
		''' </summary>
		Public Sub SetDefault()
			myX = "1"
			myY = "1"
		End Sub
#End Region

	End Class
End Namespace
