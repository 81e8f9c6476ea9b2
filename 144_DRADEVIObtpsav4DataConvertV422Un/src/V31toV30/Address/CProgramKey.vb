' Converts program key data from v31 back to v30, as a collection or a single entry. Both Convert
' overloads forward to DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey and return its
' result untouched, and overload choice depends only on the argument type.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Common

Namespace V31toV30.Address
	' Save from Ver V31 to V30
	Public Class CProgramKey

		''' <summary>
		''' Convert list data.
		''' </summary>
		''' <returns>Convert data.</returns>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
			Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)
		End Function

		''' <summary>
		''' Convert item data.
		''' </summary>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
			Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)
		End Function

	End Class
End Namespace
