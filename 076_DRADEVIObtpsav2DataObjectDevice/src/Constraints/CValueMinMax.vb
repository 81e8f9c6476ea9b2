' Holds a numeric range as two Long bounds, both starting at 0, with a copy and a bound-by-bound
' comparison used by CTriggerInf.
Namespace Constraints
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Constraints")> _
	Public Class CValueMinMax

#Region "Properties"

		'制限値（数値以外はValueListを利用）
		'最小値
		Public Property Min As Long = 0

		'最大値
		Public Property Max As Long = 0

#End Region

#Region "Public Method"


		''' -----------------------------------------------------------
		''' <summary>
		''' copy objects
		''' </summary>
		''' <returns>copied object</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Function Copy() As CValueMinMax

			Dim ret As New CValueMinMax

			With ret
				' Min and Max are copied independently. Neither here nor in the setters is Min <=
				' Max enforced, so a range such as Min 10, Max 5 is kept as given.
				.Min = Me.Min
				.Max = Me.Max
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
		Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean


			With objInfo
				' Two ranges are equal only when both bounds match: Min 0/Max 100 against Min
				' 0/Max 99 fails at the Max check.
				If Not Me.Min.Equals(.Min) Then
					Return False
				End If

				If Not Me.Max.Equals(.Max) Then
					Return False
				End If
			End With
			Return True

		End Function

#End Region

	End Class

End Namespace
