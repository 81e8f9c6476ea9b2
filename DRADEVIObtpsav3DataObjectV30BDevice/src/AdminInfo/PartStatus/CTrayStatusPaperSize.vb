' Describes a tray's paper size as a size code, a CCommonDimension and a feed direction,
' serialized to XML. Copy builds a new instance and takes the dimension through the dimension's
' own Copy. Equals compares the code, the dimension and the direction in that order.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

	<XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
	Public Class CTrayStatusPaperSize

'----------------------------------------------------------------
' プロパティ
'----------------------------------------------------------------
		Public Property SizeCode() As String
			Get
				Return mysSizeCode
			End Get
			Set(ByVal Value As String)
				mysSizeCode = Value
			End Set
		End Property
		Public Property Dimension() As CCommonDimension
			Get
				Return myobjDimension
			End Get
			Set(ByVal Value As CCommonDimension)
				myobjDimension = Value
			End Set
		End Property
		Public Property FeedDirection() As String
			Get
				Return mysFeedDirection
			End Get
			Set(ByVal Value As String)
				mysFeedDirection = Value
			End Set
		End Property

		Private mysSizeCode As String = ""
		''' <summary>
		''' The dimension starts as a new object so that Copy and Equals can call into it directly.
		''' Setting Dimension to Nothing makes both throw NullReferenceException.
		''' </summary>
		Private myobjDimension As CCommonDimension = New CCommonDimension
		Private mysFeedDirection As String = ""

'----------------------------------------------------------------
' コンストラクタ
'----------------------------------------------------------------
		Public Sub New()

		End Sub

'----------------------------------------------------------------
' 複製メソッド	：自身の複製を作成し返す
'----------------------------------------------------------------
		Public Function Copy() As CTrayStatusPaperSize
			Dim objInfo As New CTrayStatusPaperSize
			With objInfo
                .SizeCode = Me.SizeCode
				' Unlike the strings, the dimension is taken through CCommonDimension.Copy instead
				' of assigning Me.Dimension directly.
				.Dimension = Me.Dimension.Copy
				.FeedDirection = Me.FeedDirection
            End With
			Return objInfo
		End Function

'----------------------------------------------------------------
' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
'----------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
			' objInfo must not be Nothing. Whether two dimensions are judged equal is decided by
			' CCommonDimension's Equals.
			With objInfo
                ' Valueを比較する()
                If Not (Me.SizeCode.Equals(.SizeCode)) Then Return False
				If Not (Me.Dimension.Equals(.Dimension)) Then Return False
				If Not (Me.FeedDirection.Equals(.FeedDirection)) Then Return False
            End With
			Return True
		End Function

	End Class
End Namespace
