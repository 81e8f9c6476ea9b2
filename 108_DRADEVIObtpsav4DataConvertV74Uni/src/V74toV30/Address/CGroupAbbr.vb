' Converts group abbreviation entries, singly or as a collection, from the V74 model to the V30
' model. It does this in two steps: V74toV31 converts the data to V31, and V31toV30 converts that
' result to V30, which is returned. No state is kept.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV31
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V31toV30

Namespace V74toV30.Address
	Public Class CGroupAbbr
		Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
			Dim dataDest As New DataObjectV31.Device.Address.CGroupAbbrCollection
			' The list is converted whole to a V31 collection, and that result is converted to the
			' returned V30 collection.
			Return V31toV30.Address.CGroupAbbr.Convert(V74toV31.Address.CGroupAbbr.Convert(sourceList))
		End Function
		
		Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
			Dim dataSource As DataObjectV74.Device.Address.CGroupAbbr = source
			' Single entries take the same V74 to V31 to V30 route as lists.
			Return V31toV30.Address.CGroupAbbr.Convert(V74toV31.Address.CGroupAbbr.Convert(dataSource))
		End Function
	End Class
End Namespace
