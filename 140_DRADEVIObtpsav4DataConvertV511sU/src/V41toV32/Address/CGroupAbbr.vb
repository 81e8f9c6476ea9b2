' Converts CGroupAbbr data from V41 to V32. Both Convert overloads, one for the list and one for a
' single entry, pass their argument to ConvertAddress.CGroupAbbr and return what it builds,
' holding no state here.
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V41Address = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports ConvertAddress = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32.Address

Namespace V41toV32.Address

Public Class CGroupAbbr

#Region " Public Methods "

	Public Shared Function Convert(ByVal sourceList As V41Address.CGroupAbbrCollection) As V32Address.CGroupAbbrCollection
		Convert = ConvertAddress.CGroupAbbr.Convert(sourceList)
	End Function

	Public Shared Function Convert(ByVal source As V41Address.CGroupAbbr) As V32Address.CGroupAbbr

		Convert = ConvertAddress.CGroupAbbr.Convert(source)
	End Function

#End Region

#Region "Privateメソッド"

#End Region


End Class
End Namespace
