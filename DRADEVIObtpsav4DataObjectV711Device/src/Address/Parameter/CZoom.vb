' Holds zoom settings: a magnification type string, an Auto flag kept as text and written as the
' XML element Auto, and a nested CXYZoom for the X and Y factors. IsAutoInfo converts the Auto
' text to and from Boolean and is left out of XML. Copy builds the nested CXYZoom through its own
' Copy, while SetDefault resets the existing CXYZoom in place.
Imports System.Xml.Serialization

Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType("Zoom")> _
	Public Class CZoom
#Region "宣言"
		''' <summary>拡大区分</summary>
		Private myMagType As String
		''' <summary>Auto区分</summary>
		Private myAutoInfo As String
		''' <summary>XY倍率</summary>
		Private myXYZoom As CXYZoom

#End Region

#Region "Public Property"


		Public Property MagType() As String
			Get
				Return myMagType
			End Get
			Set(ByVal Value As String)
				myMagType = Value
			End Set
		End Property

		<XmlElement(ElementName:="Auto")> _
		Public Property AutoInfo() As String
			Get
				Return myAutoInfo
			End Get
			Set(ByVal value As String)
				myAutoInfo = value
			End Set
		End Property

		Public Property XYZoom() As CXYZoom
			''' <summary>
			''' 機能：XY倍率を取得する
			''' 引数：なし
			''' 戻値：XY倍率
			''' 機能説明：XY倍率を取得する
			''' 備考：
			''' </summary>
			Get
				Return myXYZoom
			End Get
			''' <summary>
			''' 機能：XY倍率をセットする
			''' 引数：XY倍率
			''' 戻値：なし
			''' 機能説明：XY倍率をセットする
			''' 備考：
			''' </summary>
			Set(ByVal Value As CXYZoom)
				myXYZoom = Value
			End Set
		End Property

#End Region

#Region "Public Method"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			myMagType = ""
			' The Boolean False is stored as the text "False" through implicit conversion.
			myAutoInfo = False
			myXYZoom = New CXYZoom()

		End Sub
		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CZoom
			Dim objInfo As New CZoom
			objInfo.MagType = Me.MagType
			objInfo.AutoInfo = Me.AutoInfo
			objInfo.XYZoom = Me.XYZoom.Copy()
			Return (objInfo)
		End Function 'Copy
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
			With objInfo
				If Me.MagType.Equals(.MagType) = False Then Return False
				' AutoInfo is compared as text, so "False" and "false" differ here even though
				' IsAutoInfo reads both as False. XYZoom is then compared with its own ordinal
				' rules.
				If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False
				If Me.XYZoom.Equals(.XYZoom) = False Then Return False
			End With
			Return True
		End Function
		''' <summary>
		''' デフォルト値をセットする
		''' </summary>
		Public Sub SetDefault()
			myMagType = ""
			myAutoInfo = False
			' Resets the existing CXYZoom instead of replacing it, so any holder of that same
			' object sees X and Y return to 1.
			myXYZoom.SetDefault()
		End Sub
#End Region

		<XmlIgnore()> _
		Public Property IsAutoInfo() As Boolean
			''' <summary>
			''' 機能：AutoInfoを取得する
			''' 引数：なし
			''' 戻値：AutoInfo
			''' 機能説明：AutoInfoを取得する
			''' 備考：
			''' </summary>
			Get
				' Implicit String-to-Boolean conversion with the same rules as CBool: True/False
				' or numeric text works, and anything else raises InvalidCastException. The setter
				' stores "True" or "False".
				Return myAutoInfo
			End Get
			''' <summary>
			''' 機能：AutoInfoを設定する
			''' 引数：AutoInfo
			''' 戻値：なし
			''' 機能説明：AutoInfoを設定する
			''' 備考：
			''' </summary>
			Set(ByVal value As Boolean)
				myAutoInfo = value
			End Set
		End Property
	End Class
End Namespace
