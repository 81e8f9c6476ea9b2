' Wraps a single COpenAPISupportVersionList as the supported-version information, serialized in
' the DataObjectV322.Device.Version namespace, with Copy and Equals delegated to that list.
Option Strict On
Option Explicit On

Namespace Version
	''' <summary>
	''' COpenAPIVersion
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Version")> _
	Public Class COpenAPIVersionInf
		''' <summary>
		''' Starts as an empty list, so Copy and Equals work on a new object.
		''' </summary>
		Private mySupportVersion As New COpenAPISupportVersionList

		'--------------------------------------------------------------
		' プロパティ
		'--------------------------------------------------------------
		Public Property SupportVersion() As COpenAPISupportVersionList
			Get
				Return mySupportVersion
			End Get

			Set(ByVal value As COpenAPISupportVersionList)
				mySupportVersion = value
			End Set
		End Property

		Public Function Copy() As COpenAPIVersionInf
			Dim newObject As New COpenAPIVersionInf
			With newObject
				.SupportVersion = SupportVersion.Copy
			End With
			Return newObject
		End Function

		Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
			With objInfo
				' objInfo itself must not be Nothing. If its list is Nothing, the list's Equals
				' returns False.
				If Not SupportVersion.Equals(.SupportVersion) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
