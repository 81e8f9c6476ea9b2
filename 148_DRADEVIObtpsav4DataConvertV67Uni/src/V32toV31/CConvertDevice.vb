' Defines two V31 device conversions that forward their argument to the same-named methods of
' v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice and return whatever those produce.
Namespace V32toV31
    Public Class CConvertDevice
        '*********************************************************************************
        '   Methods
        '*********************************************************************************
        ''' <summary>
        '''   Convert CDevice to v31.
        ''' </summary>
        ''' <param name="_Device">[in]CDevice</param>
        ''' <returns>CDevice</returns>
        Public Shared Function DeviceToV31(ByVal _Device As v3.DataObjectV32.CDevice) As v3.DataObjectV31.CDevice
            ' The result comes wholly from the called class, since this method performs no mapping
            ' of its own.
            Return v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(_Device)
        End Function

        ''' <summary>
        '''   Convert CDeviceData to v31.
        ''' </summary>
        ''' <param name="_DeviceData">[in]CDeviceData</param>
        ''' <returns>CDeviceData</returns>
        Public Shared Function DataDataToV31(ByVal _DeviceData As v3.DataObjectV32.Device.CDeviceData) As v3.DataObjectV31.Device.CDeviceData
            ' Delegates directly too, with the same method name.
            Return v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(_DeviceData)
        End Function
    End Class
End Namespace
