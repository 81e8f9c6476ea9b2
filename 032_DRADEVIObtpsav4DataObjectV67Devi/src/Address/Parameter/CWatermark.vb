' Holds watermark settings as text fields (Enable, Type, Density) plus a nested CPositionAdjust,
' serialized under the XML type name Watermark. Copy builds a separate instance and Equals
' compares two instances value by value, so a caller can keep a snapshot of the settings and later
' check it for edits.
Option Strict On

Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(TypeName:="Watermark")> _
	Public Class CWatermark

#Region "Properties"
		'Enable
		Private myEnable As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		'Type
		Private myType As String = ""
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

		'Density
		Private myDensity As String = ""
		Public Property Density() As String
			Get
				Return myDensity
			End Get
			Set(ByVal Value As String)
				myDensity = Value
			End Set
		End Property

		'PositionAdjust
		Private myPositionAdjust As New CPositionAdjust()
		''' <summary>
		''' This field is created with the instance, so PositionAdjust is not Nothing on a new
		''' object. Copy and Equals both call into it.
		''' </summary>
		Public Property PositionAdjust() As CPositionAdjust
			Get
				Return myPositionAdjust
			End Get
			Set(ByVal Value As CPositionAdjust)
				myPositionAdjust = Value
			End Set
		End Property
#End Region

#Region "New"
		Public Sub New()

		End Sub
#End Region

#Region "Copy"
		Public Function Copy() As CWatermark
			Dim CopyObj As New CWatermark
			With CopyObj
				.Enable = Me.Enable
				.Type = Me.Type
				.Density = Me.Density
				' The nested object is taken through its own Copy rather than by assigning the
				' reference. The three strings can be assigned directly because .NET strings are
				' immutable.
				.PositionAdjust = Me.PositionAdjust.Copy()

			End With
			Return CopyObj
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' This uses Overloads, not Overrides, so only calls typed as CWatermark reach it. objInfo
		''' must not be Nothing. Strings compare ordinally and case-sensitively, and the first
		''' mismatch returns False.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.Density.Equals(.Density) Then
					Return False
				End If
				If Not Me.PositionAdjust.Equals(.PositionAdjust) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

	End Class
End Namespace
