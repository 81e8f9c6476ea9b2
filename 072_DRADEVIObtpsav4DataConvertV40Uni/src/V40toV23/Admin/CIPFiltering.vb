' Converts V40 IP-filtering settings and address ranges to the V23 model by feeding the V40-to-V30
' converter's result straight into the V30-to-V23 converter. The first stage gets Nothing as its
' target, and only the final stage sees dest.
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30

Namespace V40toV23.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Return V30toV23.Admin.CIPFiltering.ConvertItem(V40toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return V30toV23.Admin.CIPFiltering.ConvertList(V40toV30.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace
