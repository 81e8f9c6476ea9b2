
' Converts a whole V3.22 device, or only its device data, into the V4.0 form. Both methods hand
' their argument to DataConvertV322 and return its result as is, taking no destination object.
Namespace V322toV40
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DeviceToV40(_Device)
        End Function

        Public Shared Function DataDataToV40(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DataDataToV40(source)
        End Function
    End Class
End Namespace
