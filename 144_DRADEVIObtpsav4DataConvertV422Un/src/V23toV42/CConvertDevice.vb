' Converts a whole v2.3 device, or only its device data, to the v4.2 model by passing it to the
' same-named methods of the v4 class V23toV42.CConvertDevice and returning the result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device

Namespace V23toV42
Public Class CConvertDevice
#Region "デバイスをV42に変換"
    ''' <summary>
    ''' デバイスデータをV42に変換
    ''' </summary>
    ''' <param name="_Device">入力デバイス</param>
    ''' <returns>変換したデバイス</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV42(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV42.CDevice
        Dim dResult As v4.DataObjectV42.CDevice = Nothing
        dResult = v4.DataConvertV42.UnityToUnity.V23toV42.CConvertDevice.DeviceToV42(_Device)

        Return dResult
    End Function
#End Region

#Region "DeviceDataをV42.Device.CDeviceDataに変換"
    ''' <summary>
    ''' Works on the device data object alone rather than the whole device; a Nothing result is
    ''' returned as is.
    ''' </summary>
    Public Shared Function DataDataToV42(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v4.DataObjectV42.Device.CDeviceData
        Dim result As v4.DataObjectV42.Device.CDeviceData = Nothing
        result = v4.DataConvertV42.UnityToUnity.V23toV42.CConvertDevice.DataDataToV42(source)
        Return result
    End Function
#End Region

End Class
End Namespace
