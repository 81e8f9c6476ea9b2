' Conversion of a whole v2 device, or of its device data alone, is delegated to the same-named
' class under V4.DataConvertV34.UnityToUnity.V20toV34, and that result is returned.
Namespace V20toV34
    Public Class CConvertDevice
        Public Shared Function DeviceToV34(ByVal _Device As psa.v2.DataObject.CDevice) As v4.DataObjectV34.CDevice
            DeviceToV34 = V4.DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DeviceToV34(_Device)
        End Function

        ''' <summary>
        ''' Converts just the CDeviceData part, not a full device.
        ''' </summary>
        Public Shared Function DataDataToV34(ByVal source As v2.DataObject.Device.CDeviceData) As v4.DataObjectV34.Device.CDeviceData
            DataDataToV34 = V4.DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DataDataToV34(source)
        End Function
    End Class
End Namespace
