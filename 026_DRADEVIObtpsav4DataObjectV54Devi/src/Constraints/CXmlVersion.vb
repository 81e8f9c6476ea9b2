Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	''' XML version class 
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CXmlVersion
		''' <summary>
		''' Both parts default to 0, so a fresh instance is version 0.0 and equals any other fresh
		''' instance.
		''' </summary>
		Private myMajor As Integer = 0
		Private myMinor As Integer = 0

		''' <summary>Main version</summary>
		Public Property Major() As Integer
			Get
				Return myMajor
			End Get
			Set(ByVal value As Integer)
				myMajor = value
			End Set
		End Property
		''' <summary>Sub-version</summary>
		Public Property Minor() As Integer
			Get
				Return myMinor
			End Get
			Set(ByVal value As Integer)
				myMinor = value
			End Set
		End Property

		''' <summary>
		''' Standard Constractor
		''' </summary>
		Public Sub New()
			' VOID
		End Sub
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of CXmlVersion</returns>
		Public Function Copy() As CXmlVersion
			Dim Inf As New CXmlVersion()
			With Inf
				.Major = Me.Major
				.Minor = Me.Minor
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
			' Both Major and Minor must match. This tests equality only and gives no ordering.
			' objInfo must not be Nothing.
			With objInfo
				If Not Me.Major.Equals(.Major) Then Return False
				If Not Me.Minor.Equals(.Minor) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
