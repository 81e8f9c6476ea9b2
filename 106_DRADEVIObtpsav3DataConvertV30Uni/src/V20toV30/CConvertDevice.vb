Namespace V20toV30
    ''' <summary>
    ''' Converts a v2.0 device to v3.0 in two steps: first to the v2.3 form through V20toV23, then
    ''' to v3.0 through V23toV30.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObject.CDevice) As v3.DataObjectV30.CDevice
            Dim device23 As v2.DataObjectV23.CDevice = v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DeviceToV23(_Device)
            Return V23toV30.CConvertDevice.DeviceToV30(device23)
        End Function

        Public Shared Function DataDataToV30(ByVal source As v2.DataObject.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            Dim data23 As v2.DataObjectV23.Device.CDeviceData = v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)
            Return V23toV30.CConvertDevice.DataDataToV30(data23)
        End Function

    End Class
End Namespace
