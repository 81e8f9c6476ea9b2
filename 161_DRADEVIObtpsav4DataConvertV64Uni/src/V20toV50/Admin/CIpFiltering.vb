' Converts v2.0 IP filtering settings and filtering address ranges to v5.0 by passing them through
' three existing converters in order: V20toV23, V23toV30 and V30toV50.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace V20toV50.Admin
Public Class CIPFiltering


#Region "一覧データの変換"

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        ' Read the call inside out: v2.0 to v2.3, then v2.3 to v3.0, then v3.0 to v5.0. Both
        ' intermediate stages get Nothing as destination, and only the last one receives the
        ' caller's dest.
        Return V30toV50.Admin.CIPFiltering.ConvertItem( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Vアドレス範囲リストの変換
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Address ranges carry no destination at any stage; each stage's return value becomes the
        ' next stage's source.
        Return V30toV50.Admin.CIPFiltering.ConvertList( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function


#End Region

End Class
End Namespace
