Namespace V422toV34
    ''' <summary>
    ''' V4.2.2 data to V3.4 through V4.0: V422toV40, then DataConvertV34's V40toV34.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV34(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.CConvertDevice.DeviceToV34(V422toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV34(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.CConvertDevice.DataDataToV34(V422toV40.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
