
' Converts a whole V40 device, or only its device data, into the V322 model by passing the
' argument unchanged to the same-named class under DataConvertV322.UnityToUnity.V40toV322. Nothing
' is kept between calls.
Namespace V40toV322
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.CConvertDevice.DeviceToV322(_Device)
        End Function

        Public Shared Function DataDataToV322(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.CConvertDevice.DataDataToV322(source)
        End Function
    End Class
End Namespace
