' Converts a whole V2.3 device, or just its device data, to V3.22 by handing the object straight
' to DataConvertV322.UnityToUnity.V23toV322.CConvertDevice. Unlike the per-setting converters, it
' adds no V4.0 step of its own.
Imports DRADEVIO.bt.psa.v2 
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Namespace V23toV322
    Public Class CConvertDevice


        Public Overloads Shared Function DeviceToV322(ByVal _Device As DataObjectV23.CDevice) As DataObjectV322.CDevice
            Return DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DeviceToV322(_Device)
        End Function

        Public Overloads Shared Function DataDataToV322(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV322.Device.CDeviceData
            Return DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DataDataToV322(source)
        End Function

    End Class
End Namespace
