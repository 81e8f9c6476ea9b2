' Describes zoom settings: a MagType text, an Auto flag kept as Boolean text, and a nested CXYZoom
' with the X and Y factors. IsAutoInfo converts between the stored text and a Boolean, while XML
' carries only the text, under the element name Auto. SetDefault resets the nested CXYZoom in
' place rather than replacing it.
Option Strict On

Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(TypeName:="Zoom")> _
	Public Class CZoom

#Region "Variables"
		'Auto
		Private myAutoInfo As String = False.ToString
#End Region

#Region "Properties"
		'MagType
		Private myMagType As String = ""
		Public Property MagType() As String
			Get
				Return myMagType
			End Get
			Set(ByVal Value As String)
				myMagType = Value
			End Set
		End Property

		'Auto Info
		<System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
		Public Property AutoInfo() As String
			Get
				Return myAutoInfo
			End Get
			Set(ByVal Value As String)
				myAutoInfo = Value
			End Set
		End Property

		'XYZoom
		Private myXYZoom As New CXYZoom
		Public Property XYZoom() As CXYZoom
			Get
				Return myXYZoom
			End Get
			Set(ByVal Value As CXYZoom)
				myXYZoom = Value
			End Set
		End Property
#End Region

#Region "New"
		Public Sub New()

		End Sub
#End Region

#Region "Copy"
		Public Function Copy() As CZoom
			Dim CopyObj As New CZoom
			With CopyObj
				.MagType = Me.MagType
				.AutoInfo = Me.AutoInfo
				' CXYZoom.Copy builds a new CXYZoom, so the two CZoom objects end up with separate
				' XYZoom instances.
				.XYZoom = Me.XYZoom.Copy()
			End With
			Return CopyObj
		End Function
#End Region

#Region "Equals"
		Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
			With objInfo
				If Not Me.MagType.Equals(.MagType) Then
					Return False
				End If
				If Not Me.AutoInfo.Equals(.AutoInfo) Then
					Return False
				End If
				If Not Me.XYZoom.Equals(.XYZoom) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

#Region "SetDefault"
		Public Sub SetDefault()
			myMagType = ""
			myAutoInfo = False.ToString
			' Resets the existing CXYZoom instead of assigning a new one, so anyone holding that
			' XYZoom reference sees the reset values.
			myXYZoom.SetDefault()
		End Sub
#End Region

#Region "IsAuto"
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsAutoInfo() As Boolean
			Get
				' CBool parses the stored text. "True" and "False" convert, as do numeric strings,
				' where nonzero is True; other text throws InvalidCastException.
				Return CBool(myAutoInfo)
			End Get
			Set(ByVal Value As Boolean)
				' Boolean.ToString writes "True" or "False", the same form as the default, so
				' values set here read back through CBool.
				myAutoInfo = Value.ToString
			End Set
		End Property
#End Region

	End Class
End Namespace
