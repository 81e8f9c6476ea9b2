Namespace V23toV30

    ''' <summary>
    ''' Forwards device conversions unchanged to the V23 to V30 converter in DataConvertV30.
    ''' </summary>
    Public Class CConvertDevice


        ''' <summary>
        ''' convert device object 
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice

            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

        End Function


        ''' <summary>
        ''' convert device data object 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData

            ' The device data is returned exactly as the V30 converter builds it.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        End Function

    End Class
End Namespace
