' Holds a Major and Minor integer pair that defaults to 0.0, and offers Copy and a field-by-field
' Equals for comparing two such versions.
Imports System.Xml.Serialization

Namespace Constraints

	''' <summary>
	''' データオブジェクトバージョン
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.Constraints")> _
	Public Class CXmlVersion
		Dim myMajor As Integer
		Public Property Major() As Integer
			Get
				Return myMajor
			End Get
			Set(ByVal value As Integer)
				myMajor = value
			End Set
		End Property

		Dim myMinor As Integer
		Public Property Minor() As Integer
			Get
				Return myMinor
			End Get
			Set(ByVal value As Integer)
				myMinor = value
			End Set
		End Property

		Public Sub New()
			myMajor = 0
			myMinor = 0
		End Sub

		Public Function Copy() As CXmlVersion
			Dim Result As New CXmlVersion
			With DirectCast(Result, CXmlVersion)
				.Major = Me.Major
				.Minor = Me.Minor
			End With

			Return Result
		End Function

		Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
			With objInfo
				' Two versions are equal only when both numbers match; nothing here orders
				' versions, so comparing 1.2 with 1.3 simply yields False rather than older or
				' newer.
				If Not Me.Major.Equals(.Major) Then Return False

				If Not Me.Minor.Equals(.Minor) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
