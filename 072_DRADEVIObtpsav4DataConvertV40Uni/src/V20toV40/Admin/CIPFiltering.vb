' Converts version 2 network IP-filtering settings, and their address-range parameter, to version
' 4.0 by passing each through the 2.3, 3.0 and 4.0 converters in that order.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV40.Admin
    ''' <summary>
    ''' [DataConvert.UnityToUnity.V20toV40.Admin.CIPFiltering]
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' Only the 4.0 step receives dest; the two earlier steps are given Nothing.
            Return V30toV40.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' There is no destination argument, so each stage's return value is the only thing
            ' handed to the next.
            Return V30toV40.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
End Namespace
