Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV322
    ''' <summary>
    ''' V4.2 data to V3.2.2 through V4.0: V42toV40, then DataConvertV322's V40toV322.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV322(ByVal _Device As V42.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.CConvertDevice.DeviceToV322(V42toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV322(ByVal source As V42.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.CConvertDevice.DataDataToV322(V42toV40.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
