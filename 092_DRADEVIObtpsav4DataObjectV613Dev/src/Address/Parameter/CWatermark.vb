' Groups the watermark settings: Enable, Type and Density strings plus a nested CPositionAdjust
' object. Copy copies the strings and calls PositionAdjust.Copy so the new object gets its own
' nested instance. Equals checks the strings in order, then delegates the nested comparison to
' CPositionAdjust.Equals, stopping at the first difference.
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Address.Parameter
	<XmlType(TypeName:="Watermark")> _
	Public Class CWatermark

		'■■■メンバー変数■■■
		Private myEnable As String = ""
		Private myType As String = ""
		Private myDensity As String = ""
		''' <summary>
		''' Created with the instance so Copy and Equals can call into it; assigning Nothing through
		''' the property makes both throw.
		''' </summary>
		Private myPositionAdjust As CPositionAdjust = New CPositionAdjust

		'■■■プロパティ■■■
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

		Public Property Density() As String
			Get
				Return myDensity
			End Get
			Set(ByVal Value As String)
				myDensity = Value
			End Set
		End Property

		Public Property PositionAdjust() As CPositionAdjust
			Get
				Return myPositionAdjust
			End Get
			Set(ByVal Value As CPositionAdjust)
				myPositionAdjust = Value
			End Set
		End Property

		'■■■メソッド■■■
		'--------------------------------------------------------------------------
		'	機能：コンストラクタ
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub New()
		End Sub

		'--------------------------------------------------------------------------
		'	機能：メモリコピー
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Function Copy() As CWatermark

			Dim objWatermark As New CWatermark
			With objWatermark
				.Enable = Me.Enable
				.Type = Me.Type
				.Density = Me.Density
				' Copying rather than sharing the reference means edits to the copy's position
				' adjustment leave this object unchanged.
				.PositionAdjust = Me.PositionAdjust.Copy()
			End With
			Return objWatermark

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean

			With objInfo

				' Strings are compared exactly and case-sensitively, and none of them may be
				' Nothing.
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.Type.Equals(.Type) = False Then Return False

				If Me.Density.Equals(.Density) = False Then Return False

				If Me.PositionAdjust.Equals(.PositionAdjust) = False Then Return False

			End With

			Return True

		End Function

	End Class
End Namespace
