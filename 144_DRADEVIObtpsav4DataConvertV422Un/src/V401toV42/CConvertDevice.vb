' Converts a whole V4.0.1 device, or just its device data, into the V4.2 form by passing the call
' on to DataConvertV42.UnityToUnity.V401toV42.CConvertDevice. The class keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V401toV42


    ''' <summary>
    ''' デバイスクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>デバイス情報の変換(V4.0.1からV4.2)
        ''' </summary>
        ''' <param name="_Device">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV42(ByVal _Device As DataObjectV401.CDevice) As DataObjectV42.CDevice
            ' The V4.2 device returned is whatever the delegate builds from _Device.
            Return DataConvertV42.UnityToUnity.V401toV42.CConvertDevice.DeviceToV42(_Device)
        End Function

        ''' <summary>デバイスデータの変換(V4.0.1からV4.2)
        ''' </summary>
        ''' <param name="_DeviceData">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV42(ByVal _DeviceData As DataObjectV401.Device.CDeviceData) As DataObjectV42.Device.CDeviceData
            ' Only the device-data part is converted here, not the enclosing device.
            Return DataConvertV42.UnityToUnity.V401toV42.CConvertDevice.DataDataToV42(_DeviceData)
        End Function

    End Class
End Namespace
