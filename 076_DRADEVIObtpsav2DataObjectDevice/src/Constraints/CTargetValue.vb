' Holds one string constraint value, with a field-by-field copy and an exact comparison, so that a
' CValueInf can duplicate and compare the value it wraps.
Namespace Constraints
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Constraints")> _
	Public Class CTargetValue

#Region "Properties"
		'制限条件 --> Device情報の優先権
		Private myValue As String = ""
		Public Property Value() As String
			Get
				Return myValue
			End Get
			Set(ByVal value As String)
				myValue = value
			End Set
		End Property
#End Region

#Region "Public Method"

		''' -----------------------------------------------------------
		''' <summary>
		''' copy objects
		''' </summary>
		''' <returns>copied objects</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Function Copy() As CTargetValue

			Dim ret As New CTargetValue

			With ret
				.Value = Me.Value
			End With

			Return ret

		End Function
		''' -----------------------------------------------------------
		''' <summary>
		''' is object same or not 
		''' </summary>
		''' <param name="objInfo">compare object</param>
		''' <returns>True:same False:different</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function Equals(ByVal objInfo As CTargetValue) As Boolean


			With objInfo
				' String.Equals compares ordinally and case-sensitively, so "A" and "a" differ. A
				' Nothing argument raises NullReferenceException when .Value is read, and so does
				' a Value set to Nothing on this side.
				If Not Me.Value.Equals(.Value) Then
					Return False
				End If

			End With
			Return True

		End Function

#End Region

	End Class

End Namespace
