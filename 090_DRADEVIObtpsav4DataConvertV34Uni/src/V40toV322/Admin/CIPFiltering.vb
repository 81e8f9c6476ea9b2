' Converts V40 IP filtering settings and their address ranges to the V322 model by forwarding to
' the same-named class under DataConvertV322.UnityToUnity.V40toV322.Admin. The class holds no
' state.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV322.Admin
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef, so if the converter assigns a new object to it, the caller's variable
        ''' gets that object too.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
