Option Strict Off
Option Explicit On

Imports ConvV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322

Namespace V40toV322
''' <summary>
''' デバイスを変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice
    ''' <summary>
    ''' デバイスを変換する
    ''' </summary>
    ''' <param name="_Device">変換元</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV322(ByVal _Device As DataObjectV40.CDevice) As DataObjectV322.CDevice

        ' Whole-device conversion. The result, including null handling, is exactly that of
        ' ConvV322.CConvertDevice.DeviceToV322.
        Return ConvV322.CConvertDevice.DeviceToV322(_Device)

    End Function
    ''' <summary>
    ''' デバイスデータを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV322(ByVal source As DataObjectV40.Device.CDeviceData) As DataObjectV322.Device.CDeviceData

        ' Converts only the CDeviceData part, not the enclosing CDevice.
        Return ConvV322.CConvertDevice.DataDataToV322(source)

    End Function

End Class
End Namespace
