' Converts a whole V42 device, or only its device data, to the V40 object model by forwarding each
' call to DataConvertV42.UnityToUnity.V42toV40.CConvertDevice.
Namespace V42toV40
    Public Class CConvertDevice

        ''' <summary>
        ''' Device Convert
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV42.CDevice) As DataObjectV40.CDevice
            ' Takes the top-level CDevice; call DataDataToV40 instead when only the CDeviceData
            ' part is at hand.
            Return DataConvertV42.UnityToUnity.V42toV40.CConvertDevice.DeviceToV40(_Device)
        End Function

        ''' <summary>
        ''' DeviceData Convert
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV42.Device.CDeviceData) As DataObjectV40.Device.CDeviceData
            Return DataConvertV42.UnityToUnity.V42toV40.CConvertDevice.DataDataToV40(_DeviceData)
        End Function

    End Class
End Namespace
