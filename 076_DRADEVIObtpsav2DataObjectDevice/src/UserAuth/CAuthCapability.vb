' Carries the maximum entry count for user authentication as text, defaulting to "0", together
' with copy and comparison helpers.
Namespace UserAuth
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth")> _
	Public Class CAuthCapability

#Region "Property"
		''' -----------------------------------------------------------
		''' <summary>
		''' MaxEntry
		''' </summary>
		''' <value> </value>
		''' <returns> </returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Property MaxEntry() As String = "0"

#End Region

#Region "Public Method"


		''' <summary>
		''' Copy
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Function Copy() As CAuthCapability

			Dim ret As New CAuthCapability

			With ret
				' A plain assignment is enough for the copy because .NET strings are immutable.
				.MaxEntry = Me.MaxEntry
			End With

			Return ret

		End Function

		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
			With objInfo
				' Compares the text, not a number, so "10" and "010" count as different. A Nothing
				' argument raises NullReferenceException.
				If Not Me.MaxEntry.Equals(.MaxEntry) Then
					Return False
				End If
			End With
			Return True
		End Function

#End Region

	End Class

End Namespace
