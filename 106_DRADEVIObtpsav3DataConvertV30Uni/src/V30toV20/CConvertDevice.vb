Namespace V30toV20
    ''' <summary>
    ''' Converts a v3.0 device to v2.0 in two steps: first to the v2.3 form through V30toV23, then
    ''' to v2.0 through the v2 package's V23toV20.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
            Dim device23 As v2.DataObjectV23.CDevice = V30toV23.CConvertDevice.DeviceToV23(_Device)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(device23)
        End Function

        Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            Dim data23 As v2.DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(source)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(data23)
        End Function

    End Class
End Namespace
