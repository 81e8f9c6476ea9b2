Namespace V20toV345.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering
        Return V30toV345.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' No stage takes a destination, so each stage's return value is the only thing handed on, and
    ''' the v3.45 address range from the last stage is returned.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return V30toV345.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function
End Class
End Namespace
