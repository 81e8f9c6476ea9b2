' Both members forward to DataConvertV30.UnityToUnity: one converts the device header object and
' the other the device data, and each returns the callee's V30 object unchanged.
Namespace V23toV30
    ''' <summary>
    ''' Convert Device Object From V23 to V30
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
