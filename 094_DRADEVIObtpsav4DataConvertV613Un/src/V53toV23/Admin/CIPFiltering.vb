' Converts v53 IP filtering settings and address ranges to v23 by chaining two converters: each
' method runs the v53-to-v30 step first, then hands its v30 result to the v30-to-v23 step.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Admin
Public Class CIPFiltering

    '************ Function Summary ************
    '
    'Name: ConvertItem
    '
    '******************************************
    Public Shared Function ConvertItem(source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering,
                                       ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

        ' The inner call gets Nothing as its target, so the v30 object is only an intermediate
        ' value, and the caller's dest is handed only to the outer step.
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(
            UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertList
    '
    '******************************************
    Public Shared Function ConvertList(sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(
            UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList))
    End Function

End Class
End Namespace
