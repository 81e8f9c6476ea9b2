' Forwards V23-to-V30 conversion of the device identity object and of its device data to
' v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice, adding no logic of its own.
Namespace V23toV30

    ''' <summary>
    ''' Device Convert
    ''' </summary>
    Public Class CConvertDevice


        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice

            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

        End Function
        Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
