' Converts V23 network IP filtering settings to V30 by forwarding to
' psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering. The whole setting goes through
' ConvertItem, and a single address-range parameter goes through ConvertList.
Namespace V23toV30.Admin
    Public Class CIPFiltering

        '基本
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                                           ) As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Takes no destination, so the V30 address range returned is whatever the delegated method
        ''' builds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
