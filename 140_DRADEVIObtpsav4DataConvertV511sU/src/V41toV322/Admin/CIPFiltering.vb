' Converts v4.1 network IP-filtering settings to the v3.2.2 form by forwarding to
' UnityToUnity.V41toV322.Admin.CIPFiltering. ConvertItem handles the whole filtering object, and
' ConvertList handles the address-range parameter on its own.
Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V41toV322.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Because dest is ByRef, a new object assigned by the delegated method also replaces the
    ''' caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' The address-range parameter is forwarded and the converted v3.2.2 range object is returned
    ''' directly.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Admin.CIPFiltering.ConvertList(sourceList)
    End Function
End Class
End Namespace
