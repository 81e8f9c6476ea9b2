' Converts program key entries, singly or as a collection, from the V74 model to the V30 model. It
' does this in two steps: V74toV31 produces V31 data, and V31toV30 turns that into the returned
' V30 data. No state is kept.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV31
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V31toV30

Namespace V74toV30.Address
	Public Class CProgramKey
		Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
			Dim dataDest As New DataObjectV31.Device.Address.CProgramKeyCollection
			' The list is converted whole to a V31 collection first, then to the returned V30
			' collection.
			Return V31toV30.Address.CProgramKey.Convert(V74toV31.Address.CProgramKey.Convert(sourceList))
		End Function
		
		Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
			Dim dataSource As DataObjectV74.Device.Address.CProgramKey = source
			' Single entries take the same two-step route as lists.
			Return V31toV30.Address.CProgramKey.Convert(V74toV31.Address.CProgramKey.Convert(dataSource))
		End Function
	End Class
End Namespace
