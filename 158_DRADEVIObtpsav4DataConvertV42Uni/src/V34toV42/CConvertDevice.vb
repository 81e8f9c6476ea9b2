Namespace V34toV42
    ''' <summary>
    ''' V3.4 data to V4.2 through V4.0: DataConvertV34's V34toV40, then V40toV42.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV42(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            Return V40toV42.CConvertDevice.DeviceToV42(Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV42(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            Return V40toV42.CConvertDevice.DataDataToV42(Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
