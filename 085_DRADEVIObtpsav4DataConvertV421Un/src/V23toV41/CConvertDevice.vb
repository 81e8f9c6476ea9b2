' Entry points that turn a whole V23 device, or its device data alone, into V41 form by delegating
' to the UnityToUnity V23toV41 CConvertDevice converter.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V23toV41
    Public Class CConvertDevice
        Public Shared Function DeviceToV41(ByVal _Device As V23.CDevice) As V41.CDevice

            Return V4.DataConvertV41.UnityToUnity.V23toV41.CConvertDevice.DeviceToV41(_Device)

        End Function

        ''' <summary>
        ''' Converts only the device-data part, without a surrounding CDevice.
        ''' </summary>
        Public Shared Function DataDataToV41(ByVal source As V23.Device.CDeviceData) As V41.Device.CDeviceData

            Return V4.DataConvertV41.UnityToUnity.V23toV41.CConvertDevice.DataDataToV41(source)

        End Function
    End Class
End Namespace
