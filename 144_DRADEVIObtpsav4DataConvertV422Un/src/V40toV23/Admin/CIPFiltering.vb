' Converts V40 IP filtering settings and filtering address ranges into the DataObjectV23
' network-setting model by forwarding to DataConvertV40's V40toV23 Admin CIPFiltering. Nothing is
' validated or stored here.
Option Strict On

Namespace V40toV23.Admin
    ''' <summary>
    ''' DeviceV4からDeviceV3へのデータ変換クラス
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary> DeviceV3 [IPフィルタリング] 変換処理 </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換後</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and is forwarded directly, so the caller's variable follows any object
            ' the library assigns through a by-reference parameter.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DataConvertV40.UnityToUnity.V40toV23.Admin.CIPFiltering.ConvertItem(source, dest)
            Return objReturn
        End Function

        ''' <summary> DeviceV3 [IPフィルタリング] リスト変換処理 </summary>
        ''' <param name="sourceList">データ変換元</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range conversion takes no destination. The library's returned object, or its
            ' handling of a Nothing source, is passed back unchanged.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV40.UnityToUnity.V40toV23.Admin.CIPFiltering.ConvertList(sourceList)
            Return objReturn
        End Function

    End Class
End Namespace
