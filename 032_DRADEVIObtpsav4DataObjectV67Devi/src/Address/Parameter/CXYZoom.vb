' Holds X and Y zoom factors as text, both starting at "1", serialized under the type name XYZoom.
' Copy, Equals and SetDefault work over the two values.
Option Strict On

Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(TypeName:="XYZoom")> _
	Public Class CXYZoom

#Region "Properties"
		'X
		Private myX As String = "1"
		Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal Value As String)
				myX = Value
			End Set
		End Property

		'Y
		Private myY As String = "1"
		Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal Value As String)
				myY = Value
			End Set
		End Property

#End Region

#Region "New"
		Public Sub New()

		End Sub
#End Region

#Region "Copy"
		Public Function Copy() As CXYZoom
			Dim CopyObj As New CXYZoom
			With CopyObj
				.X = Me.X
				.Y = Me.Y
			End With
			Return CopyObj
		End Function
#End Region

#Region "Equals"
		Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
			With objInfo
				If Not Me.X.Equals(.X) Then
					Return False
				End If
				If Not Me.Y.Equals(.Y) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

#Region "SetDefault"
		Public Sub SetDefault()
			' VB identifiers are case-insensitive, so myx and myy are the fields myX and myY. This
			' puts both back to the "1" they start with.
			myx = "1"
			myy = "1"
		End Sub
#End Region

	End Class
End Namespace
