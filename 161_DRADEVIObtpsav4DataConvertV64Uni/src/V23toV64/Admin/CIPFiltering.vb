' Converts V23 IP filtering settings and filtering address ranges to V64. Each value is passed
' through the V23toV30 converter and then the V30toV64 converter, and the final result is
' returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network

Namespace V23toV64.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリングを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering
            ' The caller's ByRef dest reaches only the V30toV64 stage; the V23toV30 stage gets
            ' Nothing.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function
        ''' <summary>
        ''' アドレス範囲を変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination is taken, so the returned range object is whichever one the V30toV64
            ' ConvertList returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function
    End Class
End Namespace
