' Converts V23 IP-filtering settings to V401 by forwarding each call to the V401 converter library
' and returning its result. The import makes the short CFilteringAddressRange name mean the V401
' type.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter

Namespace V23toV401.Admin

Public Class CIPFiltering

#Region " ConvertItem "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function
#End Region

#Region " ConvertList "
    ''' <summary>
    ''' This method takes only a source, with no destination to fill, so its V401 value is available
    ''' only from the return.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertList(source)
    End Function
#End Region

End Class


End Namespace
