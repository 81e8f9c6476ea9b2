' Converts V2 network IP filtering settings and single filtering address ranges to V72. Each value
' passes through the V20-to-V23, V23-to-V30 and V30-to-V72 converters in turn.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV72.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, _
                           ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            ' Only the final stage receives the caller's ByRef dest; the earlier stages are given
            ' Nothing.
            Return DataConvertV72.UnityToUnity.V30toV72.Admin.CIPFiltering.ConvertItem(V30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address ranges take no destination at any stage, so the range returned by the last
            ' stage is returned as is.
            Return DataConvertV72.UnityToUnity.V30toV72.Admin.CIPFiltering.ConvertList(V30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
    End Class
End Namespace
