Imports V23Address = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V30Address = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V30toV23.Address
	''' <summary>
	''' Forwards V30 to V23 short-name conversion unchanged to the V30 converter. This gives the V60
	''' library the same entry points as its other V30toV23 classes, and any change in mapping
	''' belongs in the V30 converter.
	''' </summary>
	Public Class CAbbr

#Region "Create Object"

		''' <summary>
		''' Create the AbbrCollection of V23
		''' </summary>
		''' <param name="sourceList">The AbbrCollection to be converted: DataObjectV30</param>
		''' <returns>The AbbrCollection to convert the resulting data to</returns>
		''' <remarks>
		''' The DataObject V30 of Unity is convert to the DataObject V23 of Unity.
		''' </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As V30Address.CAbbrCollection) As V23Address.CAbbrCollection
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
		End Function

		''' <summary>
		''' Convert a list of Abbr Items from DataObjectV30 to DataObjectV23 object
		''' </summary>
		''' <param name="sourceList">The list of Abbr Items to be converted: DataObjectV30</param>
		''' <param name="destList">The list of Abbr Items to store the converted: DataObjectV23</param>
		''' <param name="intStartIndex">The location to start convert in destList</param>
		''' <remarks>
		''' The DataObject V30 of Unity is convert to the DataObject V23 of Unity.
		''' </remarks>
		Public Shared Function MoveCollection(ByVal sourceList As V30Address.CAbbrCollection, _
						  ByRef destList As V23Address.CAbbrCollection, _
						  ByVal intStartIndex As Integer) As Integer

			' destList is ByRef here as well. If the V30 converter assigns a new collection, the
			' new collection reaches the caller.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

		End Function

#End Region

#Region "CopyObject"

		''' <summary>
		''' Convert a Abbr Item from DataObjectV30 to DataObjectV23 object
		''' </summary>
		''' <param name="source">The Abbr Item, DataObjectV30</param>
		''' <param name="dest">The resulting Abbr Item, DataObjectV23</param>
		Public Shared Function ConvertItem(ByVal source As V30Address.CAbbr, ByRef dest As V23Address.CAbbr) As V23Address.CAbbr
			' dest is ByRef, so a destination item created by the V30 converter can reach the
			' caller.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
		End Function

#End Region

	End Class
End Namespace
