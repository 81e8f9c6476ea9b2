' Serves as the entry point for turning a whole V41 device, or only its device data, into the
' DataObjectV23 equivalents. Both methods forward to UnityToUnity.V41toV23.CConvertDevice.
Namespace V41toV23
    Public Class CConvertDevice
        Shared Function DeviceToV23(ByVal _Device As DataObjectV41.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        ''' <summary>
        ''' Converts only the CDeviceData part, for callers that do not hold a whole CDevice.
        ''' </summary>
        Shared Function DataDataToV23(ByVal source As DataObjectV41.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.CConvertDevice.DataDataToV23(source)
        End Function
    End Class
End Namespace
