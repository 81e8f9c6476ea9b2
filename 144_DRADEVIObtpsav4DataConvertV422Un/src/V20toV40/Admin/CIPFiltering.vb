' Converts V20 IP-filtering settings and their address-range lists to V40 by chaining the
' V20-to-V23, V23-to-V30 and V30-to-V40 converters, innermost first, with no state of its own.
Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataTypeV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataTypeV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40.Admin

Public Class CIPFiltering

	Public Shared Function ConvertItem(source As DataTypeV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataTypeV40.Device.AdminSetting.Network.CIPFiltering) As DataTypeV40.Device.AdminSetting.Network.CIPFiltering
		' The two middle conversions receive Nothing as destination, so the caller's dest reaches
		' only the last step.
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
	End Function

	Public Shared Function ConvertList(source As DataTypeV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataTypeV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		' Address ranges take the same three hops with no destination anywhere, so the V40 result
		' is just the last step's return value.
		Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
	End Function

End Class

End Namespace
