Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType("Watermark")> _
	Public Class CWatermark
#Region "宣言"
		Private myEnable As String
		Private myType As String
		Private myDensity As String
		Private myPositionAdjust As CPositionAdjust

#End Region

#Region "Public Property"


		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property Type() As String
			''' <summary>
			''' 機能：透かしタイプ(0:Original/1:Confidential/2:Copy)
			''' 引数：なし
			''' 戻値：透かしタイプ
			''' 機能説明：透かしタイプ(0:Original/1:Confidential/2:Copy)を取得する
			''' 備考：
			''' </summary>
			Get
				Return myType
			End Get
			''' <summary>
			''' 機能：透かしタイプをセットする
			''' 引数：透かしタイプ
			''' 戻値：なし
			''' 機能説明：透かしタイプをセットする
			''' 備考：
			''' </summary>
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

		''' <summary>
		''' 機能：透かし効果の濃度(0～2)
		''' 引数：なし
		''' 戻値：濃度
		''' 機能説明：透かし効果の濃度(0～2)を取得する
		''' 備考：
		''' </summary>
		Public Property Density() As String
			Get
				Return myDensity
			End Get
			''' <summary>
			''' 機能：透かし効果の濃度をセットする
			''' 引数：濃度
			''' 戻値：なし
			''' 機能説明：透かし効果の濃度をセットする
			''' 備考：
			''' </summary>
			Set(ByVal Value As String)
				myDensity = Value
			End Set
		End Property
		Public Property PositionAdjust() As CPositionAdjust
			''' <summary>
			''' 機能：透かし配置調整を取得する
			''' 引数：なし
			''' 戻値：透かし配置調整
			''' 機能説明：透かし配置調整を取得する
			''' 備考：
			''' </summary>
			Get
				Return myPositionAdjust
			End Get
			''' <summary>
			''' 機能：透かし配置調整をセットする
			''' 引数：透かし配置調整
			''' 戻値：なし
			''' 機能説明：透かし配置調整をセットする
			''' 備考：
			''' </summary>
			Set(ByVal Value As CPositionAdjust)
				myPositionAdjust = Value
			End Set
		End Property

#End Region

#Region "Public Method"

		''' <summary>コンストラクタ</summary>
		Public Sub New()
			myEnable = ""
			myType = ""
			myDensity = ""
			' PositionAdjust is created here because Copy and Equals dereference it. If the
			' property is set to Nothing, both throw.
			myPositionAdjust = New CPositionAdjust()
		End Sub
		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CWatermark
			Dim objInfo As New CWatermark
			objInfo.Enable = Me.Enable
			objInfo.Type = Me.Type
			objInfo.Density = Me.Density
			' Takes PositionAdjust through its own Copy instead of sharing the reference.
			objInfo.PositionAdjust = Me.PositionAdjust.Copy()
			Return (objInfo)
		End Function
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
			' objInfo must not be Nothing. The string fields are compared ordinal and
			' case-sensitive, in declaration order.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.Type.Equals(.Type) = False Then Return False
				If Me.Density.Equals(.Density) = False Then Return False
				' The nested comparison is left to CPositionAdjust.Equals.
				If Me.PositionAdjust.Equals(.PositionAdjust) = False Then Return False
			End With
			Return True
		End Function
#End Region


	End Class
End Namespace
