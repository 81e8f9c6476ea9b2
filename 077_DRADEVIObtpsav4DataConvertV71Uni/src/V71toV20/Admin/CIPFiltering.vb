' Converts V71 IP filtering settings and address ranges to V20 by passing them through the
' V71→V30, V30→V23 and V23→V20 converters in turn; both methods are pure compositions.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Imports Conv71to30 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV30
Imports Conv30to23 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23
Imports Conv23to20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V71toV20.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Both intermediate stages get Nothing as their destination. The caller's dest is handed only
    ''' to the final V23→V20 step, which produces the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V71.CIPFiltering, ByRef dest As V20.CIPFiltering) As V20.CIPFiltering
        Return Conv23to20.Admin.CIPFiltering.ConvertItem(Conv30to23.Admin.CIPFiltering.ConvertItem(Conv71to30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

    End Function


    Public Shared Function ConvertList(ByVal sourceList As V71.Parameter.CFilteringAddressRange) As V20.Parameter.CFilteringAddressRange
        Return Conv23to20.Admin.CIPFiltering.ConvertList(Conv30to23.Admin.CIPFiltering.ConvertList(Conv71to30.Admin.CIPFiltering.ConvertList(sourceList)))

    End Function


End Class
End Namespace
