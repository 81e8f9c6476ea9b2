' Converts V41 network IP filtering settings and their filtering address ranges into V34 objects.
' Each call is handed unchanged to DataConvertV41.UnityToUnity.V41toV34.Admin.CIPFiltering, so all
' mapping rules live there.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace V41toV34.Admin
Public Class CIPFiltering

#Region "PSA-->ROM"

    ''' <summary>
    ''' dest is passed on ByRef, so the callee may fill it or replace it outright; callers should
    ''' rely on the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DataObjectV34.Device.AdminSetting.Network.CIPFiltering
        Return DataConvertV41.UnityToUnity.V41toV34.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DataConvertV41.UnityToUnity.V41toV34.Admin.CIPFiltering.ConvertList(sourceList)
    End Function

#End Region

End Class
End Namespace
