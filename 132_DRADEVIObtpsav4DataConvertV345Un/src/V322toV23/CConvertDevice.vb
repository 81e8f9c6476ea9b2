' Forwards V322 device objects and device data to the V322-to-V23 converter in DataConvertV322 and
' returns its V23 result as is, with no V40 step between.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace V322toV23
    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV322.CDevice) As DataObjectV23.CDevice
            Return DataConvertV322.UnityToUnity.V322toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        Public Shared Function DataDataToV23(ByVal source As DataObjectV322.Device.CDeviceData) As DataObjectV23.Device.CDeviceData
            Return DataConvertV322.UnityToUnity.V322toV23.CConvertDevice.DataDataToV23(source)
        End Function
    End Class
End Namespace
