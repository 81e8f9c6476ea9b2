' Converts V613 IP filtering settings and address range lists to V20 by chaining the V613-to-V30,
' V30-to-V23 and V23-to-V20 converters, with no field mapping of its own.
Option Explicit On
Option Strict On

Namespace V613toV20.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Only dest reaches the V23-to-V20 stage; the two earlier stages get Nothing, and
            ' their return values are passed on.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(V613toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(V613toV30.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function

    End Class
End Namespace
