' Converts DataObjectV40 network CIPFiltering settings and their CFilteringAddressRange parameter
' to the DataObjectV32 types. Each method passes its arguments to the same-named method of
' DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' dest is passed on ByRef, so the callee can replace the caller's reference as well as return
    ''' a result.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering _
                                         , ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering _
                                        ) As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
        Return DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function


    Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertList(sourceList)
    End Function
End Class
End Namespace
