' Holds a tray's paper size as a size code, a CCommonDimension and a feed direction, serialized
' under the XML type name PaperSize. Field initializers give every new instance empty strings and
' its own CCommonDimension, and Copy and Equals depend on these being set.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
	''' <summary>
	'''   給紙トレイ中の用紙サイズ情報(マシン依存)
	''' </summary>
	<System.Xml.Serialization.XmlType("PaperSize")> _
	Public Class CTrayUnitPaperSize
		Private mySizeCode As String = ""
		''' <summary>
		''' Each instance gets its own CCommonDimension here, so instances built by New never share
		''' one.
		''' </summary>
		Private myDimension As New CCommonDimension
		Private myFeedDirection As String = ""

		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set(ByVal Value As String)
				mySizeCode = Value
			End Set
		End Property


		Public Property Dimension() As CCommonDimension
			Get
				Return myDimension
			End Get
			Set(ByVal Value As CCommonDimension)
				myDimension = Value
			End Set
		End Property

		''' <summary>(デフォルト)給紙向き</summary>
		Public Property FeedDirection() As String
			Get
				Return myFeedDirection
			End Get
			Set(ByVal Value As String)
				myFeedDirection = Value
			End Set
		End Property

		''' <summary>コピーメソッド</summary>
		Public Function Copy() As CTrayUnitPaperSize
			Dim objInfo As New CTrayUnitPaperSize
			With objInfo
				.SizeCode = Me.SizeCode
				' Dimension is taken through its Copy, so the duplicate does not keep a reference
				' to this instance's CCommonDimension.
				.Dimension = Me.Dimension.Copy
				.FeedDirection = Me.FeedDirection
			End With
			Return objInfo
		End Function
		''' <summary>比較メソッド</summary>
		Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
			' objInfo must not be Nothing; SizeCode and FeedDirection compare ordinally and
			' case-sensitively, and the first mismatch returns False.
			With objInfo
				If Not (Me.SizeCode.Equals(.SizeCode)) Then Return False
				' Dimension equality is decided by CCommonDimension's Equals, between the two
				' string checks.
				If Not (Me.Dimension.Equals(.Dimension)) Then Return False
				If Not (Me.FeedDirection.Equals(.FeedDirection)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
