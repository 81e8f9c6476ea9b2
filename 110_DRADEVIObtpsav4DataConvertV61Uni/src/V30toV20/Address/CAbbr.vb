' Converts address abbreviation data from the V30 model down to the V20 model through a V23
' intermediate. The V30-to-V23 CAbbr of DataConvertV61 runs first, and the V23-to-V20 CAbbr of
' DataConvertV23 then produces the returned result.
Imports DRADEVIO.bt.psa.v2
Namespace V30toV20.Address

	Public Class CAbbr

#Region "Collection"
		Public Overloads Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As _
				v2.DataObject.Device.Address.CAbbrCollection

			Dim v23AbbrCollection As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

			Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v23AbbrCollection)

		End Function
		''' <summary>
		''' The whole V30 list becomes a V23 list before the move. intStartIndex and destList are
		''' used only by the V23-to-V20 MoveCollection, whose Integer result is returned unchanged.
		''' </summary>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, _
														ByVal intStartIndex As Integer) As Integer

			Dim v23AbbrCollection As v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

			Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(v23AbbrCollection, destList, intStartIndex)

		End Function
#End Region '//Collection

#Region "Item"

		''' <summary>
		''' Only the second step sees the ByRef dest; the V23 intermediate is requested with Nothing
		''' as destination.
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, _
							ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr

			Dim v30Abbr As v3.DataObjectV30.Device.Address.CAbbr = source
			Dim v23Abbr As v2.DataObjectV23.Device.Address.CAbbr = Nothing

			v23Abbr = v4.DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30Abbr, Nothing)

			Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(v23Abbr, dest)

		End Function
#End Region '//Item

	End Class
End Namespace
