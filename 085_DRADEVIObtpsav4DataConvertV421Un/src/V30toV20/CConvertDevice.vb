' Forwards version 3.0 to version 2.0 device conversion straight to
' v3.DataConvertV30.UnityToUnity.V30toV20. The per-setting V30toV20 classes, by contrast, chain
' through version 2.3.
Namespace V30toV20
    Public Class CConvertDevice

        '-------------------------------------------------------------------------------
        '	機能：	データオブジェクトバージョン3.0からデータオブジェクトバージョン2.0へ変換する
        '	引数：	IN:		_Device			: 機器情報データオブジェクトのインスタンス
        '	戻値：	機器情報データオブジェクト（バージョン2.0）[変換後]
        '-------------------------------------------------------------------------------
        Public Overloads Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
            ' The whole device is converted by one direct call. No intermediate version 2.3 object
            ' is built in this class.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)

        End Function

        '-------------------------------------------------------------------------------
        '	機能：	機器情報データ部データオブジェクトバージョン3.0からデータオブジェクトバージョン2.0へ変換する
        '	引数：	IN:		source	: 機器情報データ部データオブジェクトのインスタンス
        '	戻値：	機器情報データ部データオブジェクト（バージョン2.0）
        '-------------------------------------------------------------------------------
        Public Overloads Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            ' Only the device data part is converted, again by a single call with the argument
            ' passed on unchanged.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function

    End Class
End Namespace
