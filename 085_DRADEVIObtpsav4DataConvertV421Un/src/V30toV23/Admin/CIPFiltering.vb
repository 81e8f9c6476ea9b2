' Forwards IP filtering conversion from version 3.0 to version 2.3 to
' v3.DataConvertV30.UnityToUnity. V30DeviceConf is a short alias for the version 3.0 network
' namespace.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30DeviceConf = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V30toV23.Admin
    Public Class CIPFiltering

        '-------------------------------------------------------------------------------
        '	機能：	データオブジェクトバージョン3.0からデータオブジェクトバージョン2.3へ変換する
        '	引数：	IN:		source	: IP-アドレスフィルタリングオブジェクトのインスタンス
        '           IN/OUT: dest ：変換先(データオブジェクトバージョン２.3)
        '	戻値：	IP-アドレスフィルタリングオブジェクト（データオブジェクトバージョン2.3）[変換後]
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V30DeviceConf.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' Unlike the weekly timer converter in the same folder, this method does not allocate
            ' dest before the call. dest goes to the library as given.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        '-------------------------------------------------------------------------------
        '	機能：	データオブジェクトバージョン3.0からデータオブジェクトバージョン2.3へ変換する
        '	引数：	IN:		sourceList	: フィルタリングアドレス範囲（データオブジェクトバージョン３.0）
        '	戻値：	データオブジェクトバージョン２.3
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As V30DeviceConf.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' The argument type comes from version 3.0 through V30DeviceConf. The unqualified
            ' CFilteringAddressRange in the return type resolves through the Imports to the
            ' version 2.3 parameter type.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

    End Class

End Namespace
