' Converts V401 network IP-filtering settings to V34 by delegating to the DataConvertV401
' V401toV34 CIPFiltering class. ConvertItem maps a whole filtering setting through its ByRef dest,
' and ConvertList maps the filtering address-range parameter.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V401toV34.Admin
	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DataObjectV34.Device.AdminSetting.Network.CIPFiltering

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Admin.CIPFiltering.ConvertItem(source, dest)

		End Function

		''' <summary>
		''' Despite its name, this takes and returns a single CFilteringAddressRange object rather
		''' than a collection type.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Admin.CIPFiltering.ConvertList(sourceList)

		End Function
	End Class
End Namespace
