' Converts v2.0 IP filtering settings and filtering address ranges to v5.0 by chaining three
' converters: V20toV23, V23toV30 and V30toV50. The Imports let Network.CIPFiltering and
' Network.Parameter.CFilteringAddressRange resolve to the v5.0 types.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V20toV50.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Convert object
    ''' </summary>
    ''' <param name="source">Type v2.0</param>
    ''' <param name="dest">Type v5.0</param>
    ''' <returns>Type v5.0</returns>

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
                                   , ByRef dest As Network.CIPFiltering _
                                   ) As Network.CIPFiltering

        Dim ipfiltering23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        Dim ipfiltering As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' The V20toV23 result is fed straight into V23toV30, so the v2.3 object is never kept.
        ' ipfiltering23 only serves as the empty first destination.
        ipfiltering = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ipfiltering23), ipfiltering)
        ' Only this last hop receives the caller's dest.
        Return V30toV50.Admin.CIPFiltering.ConvertItem(ipfiltering, dest)

    End Function
    ''' <summary>
    ''' Convert list object
    ''' </summary>
    ''' <param name="source">Type v2.0</param>
    ''' <returns>Type v5.0</returns>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                               ) As Network.Parameter.CFilteringAddressRange
        Dim list As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
        ' The list path passes no destination at any hop. Each converter returns the converted
        ' address range that the next one consumes.
        list = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
        Return V30toV50.Admin.CIPFiltering.ConvertList(list)
    End Function
End Class
End Namespace
