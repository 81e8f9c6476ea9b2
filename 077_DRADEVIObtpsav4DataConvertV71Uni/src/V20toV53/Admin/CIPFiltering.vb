' Converts v2 IP filtering settings to the V53 model through the V20→V23, V23→V30 and V30→V53
' converters. Item conversion passes Nothing to the first two stages so they build new
' intermediates, and gives the caller's dest only to the last.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV53.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        Return DataConvertV71.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

    End Function

    ''' <summary>
    ''' Address ranges take no destination. Each stage returns a converted range of the next
    ''' version's type, which becomes the input of the following stage.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DataConvertV71.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function

End Class
End Namespace
