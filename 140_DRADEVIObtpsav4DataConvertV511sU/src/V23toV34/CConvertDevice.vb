' Converts a whole V2.3 device, or its device data, to V3.4 by delegating to the identically named
' converter under UnityToUnity.
Namespace V23toV34
    Public Class CConvertDevice
        ''' <summary>
        ''' The call is fully qualified because the class it delegates to is also named
        ''' CConvertDevice.
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV34.CDevice

            ' Convert V2.3 Data to V3.4 Data
            Dim pTemDevice As v4.DataObjectV34.CDevice = DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DeviceToV34(_Device)

            Return pTemDevice

        End Function
      
        Public Shared Function DataDataToV34(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v4.DataObjectV34.Device.CDeviceData

            Dim pTemData As v4.DataObjectV34.Device.CDeviceData = DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DataDataToV34(source)

            Return pTemData

        End Function

    End Class
End Namespace
