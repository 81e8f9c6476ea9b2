' Forwards v2.0-to-v4.1 IP filtering conversion, for the whole setting and for one address range,
' to the matching DataConvertV41 UnityToUnity converter without changing arguments or results.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Namespace V20toV41.Admin
Public Class CIPFiltering

#Region "Convert Method"

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DataObjectV41.Device.AdminSetting.Network.CIPFiltering
        Return DataConvertV41.UnityToUnity.V20toV41.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes no destination, so the range object returned is whatever the delegated ConvertList
    ''' creates.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        Return DataConvertV41.UnityToUnity.V20toV41.Admin.CIPFiltering.ConvertList(source)
    End Function
#End Region


End Class
End Namespace
