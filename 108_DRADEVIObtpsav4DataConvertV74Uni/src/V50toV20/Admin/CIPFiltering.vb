' Converts V50 IP filtering settings to V20 by chaining three steps: V50 to V30, V30 to V23, then
' the v2 library's V23 to V20 converter. The intermediate steps get Nothing as dest, so they build
' new objects, and only the last step receives the caller's dest.
Namespace V50toV20.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The same chain is used for address ranges, and each step returns a new list.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(V50toV30.Admin.CIPFiltering.ConvertList(sourceList)))
    End Function
End Class
End Namespace
