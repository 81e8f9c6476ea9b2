' Converts IP filtering settings from the v2 data objects to the V322 ones by chaining three
' one-step converters, V20toV23, then V23toV40, then V40toV322, each consuming the previous
' stage's result. Only the last stage receives the caller's dest; the earlier stages are passed
' Nothing.
Namespace V20toV322.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
        Return UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Address ranges take the same three-stage path but need no destination object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function
End Class
End Namespace
