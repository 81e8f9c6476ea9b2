' Downgrades V3.0 network IP filtering settings and their address range parameter to V2.0. Each
' one goes through the V30toV23 converter and then the V23toV20 converter.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV60


Namespace V30toV20.Admin
Public Class CIPFiltering
#Region "Convert 23 to 20"
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        ' The caller's dest reaches only the V2.0 stage. The V2.3 intermediate is made with
        ' Nothing as its destination and is not kept.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' No destination is accepted, so the result is whatever object the V2.0 stage returns.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
    End Function
#End Region

End Class
End Namespace
