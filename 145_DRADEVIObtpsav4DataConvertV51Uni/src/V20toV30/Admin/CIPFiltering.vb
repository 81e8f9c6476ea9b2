' Converts V2.0 network IP filtering settings and their address-range lists to V3.0 by passing
' them through V2.3 first. This is the same two-stage chain the other V20toV30 converters use.
Namespace V20toV30.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' Starts as Nothing, so the V2.3 stage works on its own intermediate and the caller's
            ' dest is reached only through the second call.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            'convert to v23.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, destV23)
            ' dest is passed ByRef, so if the V2.3-to-V3.0 step assigns it, the caller sees that
            ' object as well as receiving the return value.
            result = V23toV30.Admin.CIPFiltering.ConvertItem(sourceV23, dest)
            Return result
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            'convert to v23.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            result = V23toV30.Admin.CIPFiltering.ConvertList(sourceV23)
            Return result
        End Function
    End Class
End Namespace
