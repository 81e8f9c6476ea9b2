
' Presents the V40-to-V32 device conversions here, passing each argument unchanged to the matching
' shared method under DataConvertV40 and returning its V32 result as is.
Namespace V40toV32
    ''' <summary>
    ''' Forwards to the v4 DataConvertV40 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device)
        End Function

        Public Shared Function DataDataToV32(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            ' No checks are added here, so a Nothing argument is handled only by the called
            ' method.
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData)
        End Function

    End Class
End Namespace
