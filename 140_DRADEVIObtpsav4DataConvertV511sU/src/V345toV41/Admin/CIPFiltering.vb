' Converts v345 IP filtering settings to v41. ConvertItem and ConvertList pass their arguments
' unchanged to the same-named methods of DataConvertV41.UnityToUnity.V345toV41.Admin.CIPFiltering.
' ConvertItem hands dest on by reference, so a destination created by the delegated call reaches
' the caller.
Namespace V345toV41.Admin

Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

#Region "IPアドレス範囲"
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CIPFiltering.ConvertList(sourceList)

    End Function
#End Region

End Class
End Namespace
