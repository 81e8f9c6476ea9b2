' Converts a whole V23 device, or only its device data, to the V30 model in a single call each by
' forwarding to psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice. Neither method takes a
' destination, so the returned V30 objects come from that converter.
Namespace V23toV30
    Public Class CConvertDevice

        ''' <summary>Unity::V23::CDevice→Unity::V30::CDevice変換関数</summary>
        Public Shared Function DeviceToV30(ByVal _Device As psa.v2.DataObjectV23.CDevice) As psa.v3.DataObjectV30.CDevice
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
        End Function
        ''' <summary>Unity::V23::CDeviceData→Unity::V30::CDeviceData変換関数</summary>
        Public Shared Function DataDataToV30(ByVal source As psa.v2.DataObjectV23.Device.CDeviceData) As psa.v3.DataObjectV30.Device.CDeviceData
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
