' Converts V53 IP filtering settings to V20 by passing them through the V53-to-V30, V30-to-V23 and
' V23-to-V20 converters in turn.
Namespace V53toV20.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' The intermediate stages receive Nothing as dest and build new objects; only the final
        ''' stage fills the caller's dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V2.DataObject.Device.AdminSetting.Network.CIPFiltering) As V2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V4.DataConvertV60.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V4.DataConvertV60.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' The filtering address range goes through the same three stages, using each stage's
        ''' ConvertList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V4.DataConvertV60.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V4.DataConvertV60.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function
    End Class
End Namespace
