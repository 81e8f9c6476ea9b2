Imports CItem = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
Imports CItemCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection
Imports CDest = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr
Imports CDestCollection = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV401.Address.CAbbr

Namespace V42toV401.Address
	''' <summary>
	''' The class support convert for CAbbr  
	''' </summary>
	Public Class CAbbr
		''' <summary>
		''' Create List object from CAbbr Collection
		''' </summary>
		''' <param name="sourceList">original data </param>
		''' <returns>New data</returns>
		Public Shared Function CreateCollection(ByVal sourceList As CItemCollection) As CDestCollection
			' Builds a V401 CAbbrCollection from the source. The result exists only as the return
			' value.
			Return CConvert.CreateCollection(sourceList)
		End Function

		''' <summary>
		''' Converts and moves child elements from Collection.
		''' </summary>
		''' <param name="sourceList">Address original</param>
		''' <param name="destList">Address new</param>
		''' <param name="intStartIndex">Start Index need get</param>
		''' <returns>Number of conversions.</returns>
		Public Shared Function MoveCollection(ByVal sourceList As CItemCollection, _
													   ByRef destList As CDestCollection, _
													   ByVal intStartIndex As Integer) As Integer
			' destList is passed on by reference and intStartIndex is forwarded unchanged. The
			' returned count comes straight from the 4.2 library.
			Return CConvert.MoveCollection(sourceList, destList, intStartIndex)
		End Function

		''' <summary>
		''' Convert CAbbr.
		''' </summary>
		''' <param name="source">original data</param>
		''' <param name="dest">new data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertItem(ByVal source As CItem, _
												  ByRef dest As CDest) As CDest
			' dest is passed on by reference as received.
			Return CConvert.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert CAbbr Collection to new data version
		''' </summary>
		''' <param name="sourceList">original data (V42)</param>
		''' <returns>New data</returns>
		Public Shared Function Convert(ByVal sourceList As CItemCollection) As CDestCollection
			' Overloads of Convert are chosen by argument type. A CAbbrCollection comes here,
			' while a single CAbbr goes to the overload below.
			Return CConvert.Convert(sourceList)
		End Function

		''' <summary>
		''' Convert single type address book to new data version
		''' </summary>
		''' <param name="source">original data (V42)</param>
		''' <returns>New data</returns>
		Public Shared Function Convert(ByVal source As CItem) As CDest
			' This converts one address book entry through the 4.2 library.
			Return CConvert.Convert(source)
		End Function

	End Class
End Namespace
