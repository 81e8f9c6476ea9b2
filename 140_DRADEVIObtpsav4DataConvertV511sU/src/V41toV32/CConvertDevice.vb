' Entry points for turning a whole V41 device, or just its device data, into the V32 forms. Each
' shared function hands its argument to the same-named function of ConvertV32.CConvertDevice and
' returns the result. No state is kept, so either function can be called alone.
Imports V32Object = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V32Device = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports V41Object = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports ConvertV32 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32

Namespace V41toV32

Public Class CConvertDevice

#Region "パブリック関数"

    ' ****************************************************************************
    '！ <メソッド>
    '！ 機能    : デバイス情報(v4.1)からデバイス情報(v3.2)へ変換
    '！ 返り値  : デバイス情報(v3.2)
    '！ 引数    : _Device As CDevice データクラス
    ' ****************************************************************************
    Public Shared Function DeviceToV32(ByVal _Device As V41Object.CDevice) As V32Object.CDevice
        ' Converts the whole device; the entire V41 CDevice is passed on in one call.
        DeviceToV32 = ConvertV32.CConvertDevice.DeviceToV32(_Device)
    End Function

    ' ****************************************************************************
    '！ <メソッド>
    '！ 機能    : デバイスデータの機器設定(v4.1)からデバイスデータの機器設定(v3.2)へ変換
    '！ 返り値  : デバイスデータの機器設定(v3.2)
    '！ 引数    : _DeviceData As CDeviceData データクラス
    ' ****************************************************************************
    Public Shared Function DataDataToV32(ByVal _DeviceData As V41Device.CDeviceData) As V32Device.CDeviceData
        ' Converts only the CDeviceData part, for callers that hold it apart from its CDevice.
        DataDataToV32 = ConvertV32.CConvertDevice.DataDataToV32(_DeviceData)
    End Function

#End Region

End Class
End Namespace
