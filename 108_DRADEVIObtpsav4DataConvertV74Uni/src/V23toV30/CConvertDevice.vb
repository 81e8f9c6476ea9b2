' Forwards conversion of the device identity and the device data from V2.3 to V3.0 to the
' same-named methods of DataConvertV30.UnityToUnity.V23toV30.CConvertDevice, adding no logic of
' its own.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30

Public Class CConvertDevice
    Public Shared Function DeviceToV30(ByVal _Device As DataObjectV23.CDevice) As DataObjectV30.CDevice
        Return DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
    End Function

    Public Shared Function DataDataToV30(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV30.Device.CDeviceData
        Return DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
    End Function

End Class
End Namespace
