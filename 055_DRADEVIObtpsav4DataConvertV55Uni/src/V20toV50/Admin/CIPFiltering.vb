Imports DeviceV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DeviceV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DeviceV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V20toV50.Admin
    ''' <summary>
    ''' CIPFiltering
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DeviceV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DeviceV50.Device.AdminSetting.Network.CIPFiltering) As DeviceV50.Device.AdminSetting.Network.CIPFiltering
            ' The nested 2.0-to-2.3 call runs first. Both intermediate steps get Nothing as
            ' destination, so only the 3.0-to-5.0 step uses dest.
            Dim _objSource As DeviceV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return V30toV50.Admin.CIPFiltering.ConvertItem(_objSource, dest)
        End Function
        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No hop of ConvertList takes a destination, so each step returns its own range
            ' object.
            Dim _objSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            Return V30toV50.Admin.CIPFiltering.ConvertList(_objSource)
        End Function
    End Class
End Namespace
