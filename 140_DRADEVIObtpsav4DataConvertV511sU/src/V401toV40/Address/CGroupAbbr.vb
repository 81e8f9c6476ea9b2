' Converts V401 group-abbreviation data into V40 form, both for a whole collection and for a
' single group entry. Each call goes unchanged to the matching Convert overload of the
' DataConvertV401 V401toV40 CGroupAbbr class, and its result is returned.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V401toV40.Address
	Public Class CGroupAbbr

		Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CGroupAbbr.Convert(sourceList)

		End Function

		Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.Address.CGroupAbbr.Convert(source)

		End Function

	End Class
End Namespace
