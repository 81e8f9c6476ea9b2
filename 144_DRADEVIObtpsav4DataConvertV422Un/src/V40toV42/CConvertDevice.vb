' Forwards whole-device and device-data conversion from V40 to V42 to
' DataConvertV42.UnityToUnity.V40toV42.CConvertDevice, returning results unchanged.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Namespace V40toV42
    Public Class CConvertDevice
        Public Shared Function DeviceToV42(ByVal _Device As V40.CDevice) As V42.CDevice
            Return DataConvertV42.UnityToUnity.V40toV42.CConvertDevice.DeviceToV42(_Device)
        End Function


        Public Shared Function DataDataToV42(ByVal source As V40.Device.CDeviceData) As V42.Device.CDeviceData
            Return DataConvertV42.UnityToUnity.V40toV42.CConvertDevice.DataDataToV42(source)
        End Function
    End Class
End Namespace
