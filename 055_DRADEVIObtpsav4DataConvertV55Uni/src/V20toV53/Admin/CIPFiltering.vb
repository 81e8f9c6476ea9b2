' Converts network IP-filtering settings, and a filtering address range on its own, from v2.0 to
' v5.3 by chaining the v20toV23, v23toV30 and v30toV53 converters. Each intermediate is created
' inside the call.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports v20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV53.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim v23_obj As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim v30_obj As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Only the final step receives the caller's dest. The returned object is the v30toV53
            ' result, and dest is not reassigned in this method.
            v23_obj = v20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            v30_obj = v23toV30.Admin.CIPFiltering.ConvertItem(v23_obj, Nothing)
            Return v30toV53.Admin.CIPFiltering.ConvertItem(v30_obj, dest)
        End Function

        Public Shared Function ConvertList(source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            Dim v30_col As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' ConvertList takes one CFilteringAddressRange and returns one of the v5.3 type. Its
            ' v3.0 value is built from the v2.3 value in a nested call.
            v30_col = v23toV30.Admin.CIPFiltering.ConvertList(v20toV23.Admin.CIPFiltering.ConvertList(source))
            Return v30toV53.Admin.CIPFiltering.ConvertList(v30_col)
        End Function


    End Class
End Namespace
