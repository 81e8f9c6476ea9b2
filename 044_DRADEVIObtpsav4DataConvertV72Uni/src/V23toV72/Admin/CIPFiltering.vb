' Converts V23 IP filtering settings and filtering address ranges to the V72 model by passing each
' through the V23toV30 converter first and the V30toV72 converter second.
Imports DRADEVIO.bt.psa.v4.DataConvertV72
Namespace V23toV72.Admin
Public Class CIPFiltering

    '*********************************************************************
    ' IPフィルタリング
    '*********************************************************************
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering

        ' The first stage gets Nothing as its destination; the caller's dest is handed only to the
        ' second stage, whose result is returned.
        Return DataConvertV72.UnityToUnity.V30toV72.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                                                                                   dest)

    End Function
    ''' <summary>
    ''' No destination is taken here; the address range comes back from the second stage's
    ''' ConvertList.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return V30toV72.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))

    End Function
End Class
End Namespace
