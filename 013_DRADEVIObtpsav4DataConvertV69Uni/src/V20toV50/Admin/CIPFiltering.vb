' Converts v2.0 IP filtering settings and filtering address ranges to the v5.0 data objects using
' three converters in series. These are V20toV23, then V23toV30 from bt.psa.v3.DataConvertV30,
' then V30toV50 from bt.psa.v4.DataConvertV69. Neither method holds state. The item path gives the
' first two stages Nothing as destination and the caller's dest to the last. The list path uses no
' destination at all.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting

Namespace V20toV50.Admin
    Public Class CIPFiltering

#Region "アイテムの変換"
        '----------------------------------------------------------------------
        ' 機能：情報クラスアイテムの変換
        ' 機能説明：内部DBから取得したデータをデータクラスへ変換を行う。
        ' 
        ' 備考：
        ' 
        ' 
        ' 戻り値： 変換後のクラス
        '----------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Dim obj As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' This v2.3 to v3.0 stage is the bt.psa.v3.DataConvertV30 one, not the V23toV30
            ' classes under bt.psa.v4.DataConvertV69 that the V20toV30 converters use.
            Dim objV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(obj, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(objV30, dest)
        End Function
#End Region

#Region "リストの変換"
        '----------------------------------------------------------------------
        ' 機能：情報クラスのリスト変換
        ' 機能説明：内部DBから取得したデータをデータクラスへリストの変換を行う。
        ' 
        ' 備考：
        ' 
        ' 
        ' 戻り値： 変換後のクラスリスト
        '----------------------------------------------------------------------
        Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The v2.3 range exists only as an argument here; it is converted to v3.0 inline, and
            ' the v3.0 value is the one kept in a local.
            Dim objV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(objV30)
        End Function
#End Region

    End Class
End Namespace
