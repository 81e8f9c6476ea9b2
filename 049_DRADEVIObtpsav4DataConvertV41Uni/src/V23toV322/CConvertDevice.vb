' Converts a whole V23 device, or its device data alone, to the V322 model. It calls
' psa.v4.DataConvertV322's V23toV322 converter directly, in one step with no V40 intermediate.
' Neither method takes a destination.
Namespace V23toV322
    Public Class CConvertDevice
        ''' <summary>Unity::V23::CDevice→Unity::V322::CDevice変換関数</summary>
        Public Shared Function DeviceToV322(ByVal _Device As psa.v2.DataObjectV23.CDevice) As psa.v4.DataObjectV322.CDevice
            Return psa.v4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DeviceToV322(_Device)
        End Function
        ''' <summary>Unity::V23::CDeviceData→Unity::V322::CDeviceData変換関数</summary>
        Public Shared Function DataDataToV322(ByVal source As psa.v2.DataObjectV23.Device.CDeviceData) As psa.v4.DataObjectV322.Device.CDeviceData
            Return psa.v4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DataDataToV322(source)
        End Function
    End Class
End Namespace
