' Hands device conversion to the single-step V23toV34 converter in the DataConvertV34 library
' rather than routing it through V30.
Namespace V23toV34
     Public Class CConvertDevice
#Region " Statics functions "

        Public Shared Function DeviceToV34(ByVal _Device As V2.DataObjectV23.CDevice) As V4.DataObjectV34.CDevice

            Dim deviceV34 As V4.DataObjectV34.CDevice = V4.DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DeviceToV34(_Device)

            Return deviceV34

        End Function
        ''' <summary>
        ''' Returns the device data converted by the DataConvertV34 converter, assigned through the
        ''' function name.
        ''' </summary>
        Public Shared Function DataDataToV34(ByVal source As V2.DataObjectV23.Device.CDeviceData) As V4.DataObjectV34.Device.CDeviceData
            DataDataToV34 = V4.DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DataDataToV34(source)
        End Function

#End Region
    End Class
End Namespace
