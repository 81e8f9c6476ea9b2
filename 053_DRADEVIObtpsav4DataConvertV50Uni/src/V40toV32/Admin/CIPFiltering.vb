' Converts V40 IP filtering settings to V32 by forwarding to the DataConvertV40 UnityToUnity
' converter. ConvertItem takes a whole filtering setting together with a ByRef V32 target, while
' ConvertList takes a single filtering address range object. In both cases this class adds no
' logic of its own: the delegate's result is returned unchanged.
Namespace V40toV32.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertList(sourceList)
    End Function
End Class
End Namespace
