' Converts V40 network IP filtering settings into V32 types. The whole setting goes into a ByRef
' target, and the address ranges get a separate converter. Both calls forward to
' DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V40toV32.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As V40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V32.Device.AdminSetting.Network.CIPFiltering) As V32.Device.AdminSetting.Network.CIPFiltering
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As V40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
