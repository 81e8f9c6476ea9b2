' Converts V32 device objects to V23 form by handing each call, unchanged, to the matching
' CConvertDevice in DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23. Both whole-device and
' device-data conversion therefore follow whatever rules that converter keeps.
Namespace V32toV23
    ''' <summary>
    ''' デバイス情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報をV23形式に変換する
        ''' </summary>
        ''' <param name="_Device">変換元のデバイス情報</param>
        ''' <returns>変換先のデバイス情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

            ' The returned object comes entirely from the fully qualified converter, and no field
            ' is adjusted here.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DeviceToV23(_Device)
            Return dest

        End Function

        ''' <summary>
        ''' デバイスデータをV23形式に変換する
        ''' </summary>
        ''' <param name="source">変換元のデバイスデータ</param>
        ''' <returns>変換先のデバイスデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData

            ' This is the same delegation as DeviceToV23, but for the device-data part alone.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DataDataToV23(source)
            Return dest

        End Function

    End Class

End Namespace
