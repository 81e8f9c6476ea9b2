' Offers V42-to-V41 conversion for the network IP filtering setting and its address-range
' parameter, with each function forwarding to UnityToUnity's V42toV41 CIPFiltering class.
Namespace V42toV41.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' dest is ByRef, so the delegate may replace the caller's V41 object as well as returning it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Admin.CIPFiltering.ConvertList(sourceList)
    End Function
End Class
End Namespace
