' Converts V20 IP filtering settings and single address ranges to V64 through the V20 to V23, V23
' to V30 and V30 to V64 converters. Each stage's result feeds the next, and the caller gets
' whatever the final stage returns.
Namespace V20toV64.Admin
Public Class CIPFiltering

    '2012/02/03/
    Public Shared Function ConvertItem( _
            ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
           ByRef dest As v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering

        Dim v30Set As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' No caller object enters the two earlier stages; dest is passed only to the V30 to V64
        ' step.
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV64.Admin.CIPFiltering.ConvertItem( _
                v30Set, dest)

    End Function

    '2012/02/03/
    Public Shared Function ConvertList( _
        ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As v4.DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim v30Set As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' ConvertList takes no destination at any stage, so its result is always the object the
        ' final stage returns.
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))

        Return DataConvertV64.UnityToUnity.V30toV64.Admin.CIPFiltering.ConvertList( _
                v30Set)

    End Function
End Class


End Namespace
