' Converts V401 program-key data into V40 form, both for a whole collection and for one key. Each
' call goes unchanged to the matching Convert overload of the DataConvertV401 V401toV40
' CProgramKey class, and its result is returned.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V401toV40.Address
	Public Class CProgramKey

		Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CProgramKey.Convert(sourceList)

		End Function

		Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CProgramKey.Convert(source)

		End Function

	End Class
End Namespace
