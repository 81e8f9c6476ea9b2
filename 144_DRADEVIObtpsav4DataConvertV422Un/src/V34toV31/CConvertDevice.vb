
' Converts a whole device, or only its device data, from V34 to the v3 DataObjectV31 types; each
' function passes its argument to DataConvertV34's V34toV31.CConvertDevice and returns its result.
Namespace V34toV31
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV31(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.CConvertDevice.DeviceToV31(_Device)
        End Function

        ''' <summary>
        ''' Converts only a CDeviceData, not the whole CDevice.
        ''' </summary>
        Public Shared Function DataDataToV31(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.CConvertDevice.DataDataToV31(_DeviceData)
        End Function

    End Class
End Namespace
