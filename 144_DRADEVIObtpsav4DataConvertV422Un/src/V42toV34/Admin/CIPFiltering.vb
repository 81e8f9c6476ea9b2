Imports DRADEVIO.bt.psa.v4

Imports CItem = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering
Imports CDest = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
Imports CItemCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports CDestCollection = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV34.Admin.CIPFiltering

Namespace V42toV34.Admin

	''' <summary>
	''' Convert Methods for CIPFiltering
	''' </summary>
	Public Class CIPFiltering

		''' <summary>
		''' Convert single type IP Filter to new data version
		''' </summary>
		''' <param name="source">original data (V42)</param>
		''' <param name="dest">new data (V34)</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertItem(ByVal source As CItem, ByRef dest As CDest) As CDest
			' Delegates through the CConvert alias. A bare CIPFiltering here would resolve to this
			' class and call itself.
			Return CConvert.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert IP Filter collection to new data version
		''' </summary>
		''' <param name="sourceList">original data (V42)</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertList(ByVal sourceList As CItemCollection) As CDestCollection
			' Both collection aliases name CFilteringAddressRange, not a Collection type. The V34
			' result is given back only as the return value.
			Return CConvert.ConvertList(sourceList)
		End Function

	End Class
End Namespace
