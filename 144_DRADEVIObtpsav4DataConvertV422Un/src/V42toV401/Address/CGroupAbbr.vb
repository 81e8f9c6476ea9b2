Imports CItem = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr
Imports CItemCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection
Imports CDest = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr
Imports CDestCollection = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbrCollection
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV401.Address.CGroupAbbr

Namespace V42toV401.Address
	''' <summary>
	''' The class support convert for CGroupAbbr  
	''' </summary>
	Public Class CGroupAbbr
		''' <summary>
		''' Convert CGroupAbbr Collection to new data version
		''' </summary>
		''' <param name="sourceList">original data (V42)</param>
		''' <returns>New data</returns>
		Public Shared Function Convert(ByVal sourceList As CItemCollection) As CDestCollection
			' Overloads of Convert are chosen by argument type. A CGroupAbbrCollection comes here,
			' while a single CGroupAbbr goes below.
			Return CConvert.Convert(sourceList)
		End Function

		''' <summary>
		''' Convert single type address book to new data version
		''' </summary>
		''' <param name="source">original data (V42)</param>
		''' <returns>New data</returns>
		Public Shared Function Convert(ByVal source As CItem) As CDest
			' This converts one group entry through the 4.2 library.
			Return CConvert.Convert(source)
		End Function

	End Class
End Namespace
