' Exposes whole-device and device-data conversion from V23 to V401 by forwarding each argument
' unchanged to the DataConvertV401 converter and returning its result; nothing is checked or
' cached here.
Namespace V23toV401
    Public Class CConvertDevice

        Public Shared Function DeviceToV401(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV401.CDevice

            Return v4.DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DeviceToV401(_Device)

        End Function

        Public Shared Function DataDataToV401(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v4.DataObjectV401.Device.CDeviceData

            Return v4.DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DataDataToV401(source)

        End Function

    End Class
End Namespace
