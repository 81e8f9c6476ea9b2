Namespace Constraints
	''' <summary>
	''' Version as two integers, both 0 by default; the type is written in the
	''' DataObject.Device.Constraints XML namespace.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Constraints")> _
	Public Class CXmlVersion

#Region "Properties"
		'Major version
		Public Property Major As Integer = 0

		'Minor version
		Public Property Minor As Integer = 0

#End Region

#Region "Public Method"

		''' -----------------------------------------------------------
		''' <summary>
		''' copy objects
		''' </summary>
		''' <returns>copied schema version object</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Function Copy() As CXmlVersion

			Dim ret As New CXmlVersion

			With ret
				.Major = Me.Major
				.Minor = Me.Minor
			End With

			Return ret

		End Function
		''' <summary>
		''' is object same or not 
		''' </summary>
		''' <param name="objInfo">compare object</param>
		''' <returns>True:same False:different</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
			' objInfo must not be Nothing, or the With block throws NullReferenceException.
			' Version 1.2 equals only 1.2.
			With objInfo
				If Not Me.Major.Equals(.Major) Then
					Return False
				End If
				If Not Me.Minor.Equals(.Minor) Then
					Return False
				End If
			End With

			Return True

		End Function

#End Region

	End Class

End Namespace
