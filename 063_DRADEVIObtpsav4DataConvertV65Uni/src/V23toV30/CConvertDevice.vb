' Forwards V23 device and device-data conversion to the v3 DataConvertV30 namespace and returns
' its V30 objects unchanged; nothing is computed or cached here.
Imports V23CDevice = DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
Imports V30CDevice = DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
Imports V23CDeviceData = DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
Imports V30CDeviceData = DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV30
    Public Class CConvertDevice
        ''' <summary>
        ''' convert CDevice to V30
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As V23CDevice) As V30CDevice
            ' _Device is passed through as is.
            Return V30.CConvertDevice.DeviceToV30(_Device)
        End Function

        ''' <summary>
        ''' convert CDeviceData to V30
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal source As V23CDeviceData) As V30CDeviceData
            ' Device data is converted separately from DeviceToV30, so a caller needs two calls to
            ' convert both the device and its data.
            Return V30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
