' Converts v2 network IP-filtering settings and their address-range parameter to V401 objects by
' running them through the v2-to-V23, V23-to-V30 and V30-to-V401 converters in that order. Each
' stage accepts only the previous stage's output type, so none can be skipped. The intermediate
' stages get Nothing as their destination.
Namespace V20toV401.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Only the last stage receives the caller's ByRef dest, so a reference it assigns flows
        ''' back to the caller as well as being returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim v30CIPFiltering As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim v23CIPFiltering As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

            v23CIPFiltering = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            v30CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v23CIPFiltering, Nothing)
            result = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Admin.CIPFiltering.ConvertItem(v30CIPFiltering, dest)
            Return result
        End Function

        ''' <summary>
        ''' Takes and returns one CFilteringAddressRange and has no dest argument. The result is
        ''' exactly what the V30-to-V401 ConvertList returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
            Dim v23List As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
            Dim v40List As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing

            v23List = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            v30List = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v23List)
            v40List = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Admin.CIPFiltering.ConvertList(v30List)
            Return v40List
        End Function
    End Class
End Namespace
