Imports CItem = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
Imports CItemCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection
Imports CDest = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey
Imports CDestCollection = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKeyCollection
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV401.Address.CProgramKey


Namespace V42toV401.Address
	''' <summary>
	''' The class support convert for CProgramKey 
	''' </summary>
	Public Class CProgramKey
		''' <summary>
		''' Convert CProgramKey Collection to new data version
		''' </summary>
		''' <param name="sourceList">original data (V42)</param>
		''' <returns>New data</returns>
		Public Shared Function Convert(ByVal sourceList As CItemCollection) As CDestCollection
			' Overloads of Convert are chosen by argument type. A CProgramKeyCollection comes
			' here, while a single CProgramKey goes below.
			Return CConvert.Convert(sourceList)
		End Function

		''' <summary>
		''' Convert single type address book to new data version
		''' </summary>
		''' <param name="source">original data (V42)</param>
		''' <returns>New data</returns>
		Public Shared Function Convert(ByVal source As CItem) As CDest
			' This converts one program key through the 4.2 library.
			Return CConvert.Convert(source)
		End Function

	End Class
End Namespace
