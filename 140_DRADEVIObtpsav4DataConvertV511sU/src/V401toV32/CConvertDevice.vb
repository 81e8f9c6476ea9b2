' Converts a whole V401 device data object, or only its CDeviceData part, to the V32 equivalents.
' Both calls forward unchanged to DataConvertV401.UnityToUnity.V401toV32.CConvertDevice.
Option Strict On
Imports DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V401toV32

    Public Class CConvertDevice
        '----------------------------------------------------------------------
        '   概要    :   Deviceクラス(DataObject)の変換
        '   戻り    :   変換したクラス
        '----------------------------------------------------------------------
        Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            ' This is the whole-device conversion; the returned V32 CDevice comes entirely from
            ' the delegated method.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.CConvertDevice.DeviceToV32(_Device)
        End Function


        '----------------------------------------------------------------------
        '   概要    :   CDeviceDataを変換する
        '   引数    :   DataObjectV401.Device.CDeviceData
        '   戻り値  :   DataObjectV32.Device.CDeviceData
        '----------------------------------------------------------------------
        Public Shared Function DataDataToV32(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            ' Only a CDeviceData object is converted here, not an enclosing CDevice, so the caller
            ' supplies that part directly.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.CConvertDevice.DataDataToV32(_DeviceData)
        End Function


    End Class


End Namespace
