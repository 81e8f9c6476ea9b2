' Converts V2.3 IP-filtering admin settings and their filtering address ranges to V4.2.1 by first
' converting to the V3.0 types with the V3.0 convert library and then passing that intermediate
' result to V30toV421.Admin.CIPFiltering.
Namespace V23toV421.Admin
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering
			Dim src As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
			src = source
			Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			' Nothing is passed so the V3.0 step supplies its own intermediate object; only the
			' caller's dest reaches the final step.
			tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(src, Nothing)
			Return V30toV421.Admin.CIPFiltering.ConvertItem(tmpDest, dest)
		End Function

		Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
			' The address range goes through the same two hops and has no destination parameter.
			Return V30toV421.Admin.CIPFiltering.ConvertList(tmpDest)
			End Function

	End Class
End Namespace
