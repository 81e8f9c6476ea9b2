' Converts v2.3 IP filtering settings and their address ranges to v3.0 by forwarding each call
' unchanged to the matching method of the v3.0 conversion library. No state is kept and nothing is
' changed on the way through.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Namespace V23toV30.Admin

    ''' <summary>
    ''' Networkクラス
    ''' </summary>
    Public Class CIPFiltering

#Region " Publicメソッド "
        ''' <summary>
        ''' CIPFilteringInfoデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and is passed along, so a replacement object created by the callee is
            ' seen by the caller.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CFilteringAddressRangeコレクション型変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Only a source is passed in, so the v3.0 library supplies the target range object,
            ' and this method returns it unchanged.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function
#End Region

    End Class

End Namespace
