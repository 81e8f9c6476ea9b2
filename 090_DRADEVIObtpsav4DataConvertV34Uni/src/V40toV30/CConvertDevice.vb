
' Provides a V40toV30 entry point in this assembly for the device-level conversions, covering both
' the whole device and the device data. Both results come back unchanged from DataConvertV40.
Namespace V40toV30
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
