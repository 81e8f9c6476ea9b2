Namespace V23toV30
    ''' <summary>
    ''' Provide interface to convert Backup data between version 2.1 and version 3.0
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Backup data form version 2.1 to version 3.0
        ''' </summary>
        ''' <param name="_Device">Backup data with version 2.1</param>
        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice
            ' Forwards to the v3 2.1 -> 3.0 converter without changing anything, so the result is
            ' exactly what that converter returns.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        ''' <summary>
        ''' Forwards to the v3 converter unchanged.
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function

    End Class
End Namespace
