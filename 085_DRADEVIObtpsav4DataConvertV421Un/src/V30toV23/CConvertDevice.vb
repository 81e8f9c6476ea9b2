' Forwards whole-device and device-data conversion from version 3.0 to version 2.3 to the
' same-named class in v3.DataConvertV30.UnityToUnity. It adds no null checks, allocation or state
' of its own.
Namespace V30toV23

    Public Class CConvertDevice
        '-------------------------------------------------------------------------------
        '	機能：	データオブジェクトバージョン3.0からデータオブジェクトバージョン2.3へ変換する
        '	引数：	IN:		_Device			: 機器情報データオブジェクトのインスタンス
        '	戻値：	機器情報データオブジェクト（データオブジェクトバージョン2.3）[変換後]
        '-------------------------------------------------------------------------------
        Public Overloads Shared Function DeviceToV23(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObjectV23.CDevice

            ' _Device is passed on as given, and the library's version 2.3 device is returned
            ' directly.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(_Device)

        End Function

        '-------------------------------------------------------------------------------
        '	機能：	機器情報データ部データオブジェクトバージョン3.0からデータオブジェクトバージョン2.3へ変換する
        '	引数：	source	: 機器情報データ部データオブジェクトのインスタンス
        '	戻値：	機器情報データ部データオブジェクト（データオブジェクトバージョン2.3）
        '-------------------------------------------------------------------------------
        Public Overloads Shared Function DataDataToV23(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData

            ' This converts only the device data part, for callers that hold a CDeviceData rather
            ' than a whole device.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(source)

        End Function

    End Class

End Namespace
