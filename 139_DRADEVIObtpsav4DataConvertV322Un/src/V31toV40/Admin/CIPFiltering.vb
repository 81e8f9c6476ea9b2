' Both methods pass V31 IP filtering data to the methods of the same name on
' v4.DataConvertV40.UnityToUnity.V31toV40.Admin.CIPFiltering and return that result unchanged, so
' any change to how filtering is mapped from V31 to V40 belongs in that class, not here.
Namespace V31toV40.Admin
	Public Class CIPFiltering

		''' <summary>
		''' [Method]Convert V31 item data to V40 item 
		''' </summary>
		''' <param name="source">V31 Item</param>
		''' <param name="dest">V40 Item</param>
		''' <returns>Item</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering

			Dim item As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV40.UnityToUnity.V31toV40.Admin.CIPFiltering.ConvertItem(source, dest)

			Return item

		End Function

		''' <summary>
		''' Unlike ConvertItem, this takes a single address range and no destination object, so the
		''' V40 range returned comes wholly from the delegated call.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			Dim dest As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV40.UnityToUnity.V31toV40.Admin.CIPFiltering.ConvertList(source)

			Return dest
		End Function

	End Class

End Namespace
