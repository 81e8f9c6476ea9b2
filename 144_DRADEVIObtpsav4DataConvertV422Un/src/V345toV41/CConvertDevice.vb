' Converts a whole V345 device, or just its device data, to the V41 model. Each call forwards to
' CConvertDevice in the DataConvertV41 UnityToUnity V345toV41 namespace, and the result is
' returned unchanged.
Namespace V345toV41
    ''' <summary>
    ''' デバイス情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイスを変換する
        ''' </summary>
        ''' <param name="_Device">変換元デバイス</param>
        ''' <returns>変換したデバイス</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

            DeviceToV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.CConvertDevice.DeviceToV41(_Device)

        End Function

        ''' <summary>
        ''' デバイスデータを変換する
        ''' </summary>
        ''' <param name="_DeviceData">変換元デバイスデータ</param>
        ''' <returns>変換したデバイスデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV41(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData

            ' Converts only the CDeviceData part, for callers that hold device data without the
            ' surrounding CDevice.
            DataDataToV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.CConvertDevice.DataDataToV41(_DeviceData)

        End Function

    End Class

End Namespace
