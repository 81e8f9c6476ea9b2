' Converts V322 network IP-filtering settings, and their address-range parameter, into V40 types
' through two stateless pass-through calls into the UnityToUnity V322toV40 Admin namespace.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V322toV40.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' dest is declared ByRef, so a reassignment made by the delegated call can reach the
        ''' caller's variable. Callers should still use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V40.Device.AdminSetting.Network.CIPFiltering) As V40.Device.AdminSetting.Network.CIPFiltering
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertItem(source, dest))
        End Function

        ''' <summary>
        ''' Gives back exactly what the delegated ConvertList returns, with no extra checking on the
        ''' way in or out.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
