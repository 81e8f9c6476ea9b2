Namespace V23toV30

    ''' <summary>
    ''' Convert data for version 2.3 to 3.0
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert device from data 2.3 to 3.0
        ''' </summary>
        ''' <param name="_Device">The information model</param>
        ''' <returns>Device to 3.0</returns>
        Public Shared Function DeviceToV30(ByVal _Device As bt.psa.v2.DataObjectV23.CDevice) As bt.psa.v3.DataObjectV30.CDevice
            ' This is a pure pass-through to the v3.0 converter, and the result is a v3.0 device.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        ''' <summary>
        ''' Convert device data from data 2.3 to 3.0
        ''' </summary>
        ''' <param name="source">The source data in 2.3</param>
        ''' <returns>The source data to 3.0</returns>
        Public Shared Function DataDataToV30(ByVal source As bt.psa.v2.DataObjectV23.Device.CDeviceData) As bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' This is the same conversion that V23toV53.CConvertDevice.DataDatatoV53 uses as its
            ' first stage, although that method calls the v3.0 converter directly.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
