' Wraps a single CTargetValue as one item of a CValueList, giving the list an element type it can
' copy and compare member by member.
Namespace Constraints
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Constraints")> _
	Public Class CValueInf

#Region "Property"
		'制限値（数値以外はValueListを利用）
		'制限条件ItemをValueInfとして分割
		Public Property TargetValue() As New CTargetValue

#End Region

#Region "Public Method"


		''' -----------------------------------------------------------
		''' <summary>
		''' copy objects
		''' </summary>
		''' <returns>copyed objects</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Function Copy() As CValueInf

			Dim ret As New CValueInf

			With ret
				' Copies the wrapped CTargetValue instead of sharing it, so editing a copied list
				' never alters the original's values.
				.TargetValue = Me.TargetValue.Copy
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
		Public Function Equals(ByVal objInfo As CValueInf) As Boolean


			With objInfo
				' Delegates to CTargetValue.Equals, so two items match only when their Value
				' strings match exactly, case included.
				If Not Me.TargetValue.Equals(.TargetValue) Then
					Return False
				End If

			End With
			Return True

		End Function

#End Region

	End Class

End Namespace
