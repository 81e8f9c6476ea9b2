Namespace V422toV31
    ''' <summary>
    ''' V4.2.2 data to V3.1 through V4.0: V422toV40, then the V4.0 converter's V40toV31.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV31(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DeviceToV31(V422toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV31(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DataDataToV31(V422toV40.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
