' Converts v2.0 IP-filtering settings to v3.0 in two hops. The V20toV23 converter runs first, and
' its output goes to the matching V23toV30 converter.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V20toV30.Admin
Namespace V20toV30.Admin
Public Class CIPFiltering


    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' Nothing is the first hop's destination, and dest is forwarded only to the second.
        Return V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The address-range list takes the same path, with no destination argument.
        Return V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
    End Function

End Class
End Namespace
