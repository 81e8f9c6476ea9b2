' Converts a complete V4.2 device, or only its device data, to the V3.1 model. The mapping itself
' is done by the V42toV31 CConvertDevice converter under UnityToUnity.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity

Namespace V42toV31


    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス変換?
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV31(ByVal _Device As DataObjectV42.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            ' Whole-device entry point; DataDataToV31 below takes only a CDeviceData.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.CConvertDevice.DeviceToV31(_Device)
        End Function

        ''' <summary>
        ''' デバイスデータ変換?
        ''' </summary>
        ''' <param name="_DeviceData">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV31(ByVal _DeviceData As DataObjectV42.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.CConvertDevice.DataDataToV31(_DeviceData)
        End Function

    End Class

End Namespace
