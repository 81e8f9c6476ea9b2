' Converts network IP filtering settings and their address-range lists from v2.DataObject to
' v4.DataObjectV53 by running each value through V20toV23, V23toV30 and V30toV53, in that order.
Namespace V20toV53.Admin
Public Class CIPFiltering

	Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
		Dim a20 As v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
		' The middle stages get Nothing destinations; only the final stage receives the caller's
		' ByRef dest.
		Dim a2320 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing : Dim a23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
		Return V30toV53.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(a23, a3023), dest)
	End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Takes no destination: each stage's returned range feeds the next, and the V30toV53
        ' result is returned.
        Return V30toV53.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function
End Class
End Namespace
