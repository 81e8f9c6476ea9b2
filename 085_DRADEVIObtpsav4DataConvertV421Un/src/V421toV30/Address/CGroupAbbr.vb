' Converts group abbreviation collections and single entries from v4.21 to v3.0. It first converts
' to v3.1 with the V421toV31 converter and then down to v3.0 with the V31toV30 converter,
' returning the second result.
Namespace V421toV30.Address
	Public Class CGroupAbbr
		Public Shared Function Convert(ByVal sourceList As v4.DataObjectV421.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
			Dim cGroupAbbrListV31 As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection
			cGroupAbbrListV31 = v4.DataConvertV421.UnityToUnity.V421toV31.Address.CGroupAbbr.Convert(sourceList)
			Return v4.DataConvertV421.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(cGroupAbbrListV31)
		End Function

		Public Shared Function Convert(ByVal source As v4.DataObjectV421.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
			' The single-item overload takes the same two steps without a collection wrapper, and
			' the v3.1 object is used only as input to the second step.
			Dim cGroupAbbrListV31 As v3.DataObjectV31.Device.Address.CGroupAbbr = v4.DataConvertV421.UnityToUnity.V421toV31.Address.CGroupAbbr.Convert(source)
			Return v4.DataConvertV421.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(cGroupAbbrListV31)
		End Function

	End Class
End Namespace
