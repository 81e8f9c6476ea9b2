Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV32
    ''' <summary>
    ''' V4.2 data to V3.2 through V4.0: V42toV40, then the V4.0 converter's V40toV32.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As V42.CDevice) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(V42toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV32(ByVal source As V42.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(V42toV40.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
