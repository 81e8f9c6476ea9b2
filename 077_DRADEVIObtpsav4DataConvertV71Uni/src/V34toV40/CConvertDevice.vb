
' Presents the V34-to-V40 device conversions in this namespace. Each method passes its argument
' unchanged to the matching shared method under DataConvertV34 and returns that V40 result
' directly.
Namespace V34toV40
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_Device)
        End Function

        Public Shared Function DataDataToV40(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData
            ' No checks are added here, so a Nothing argument is handled only by the called
            ' method.
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(_DeviceData)
        End Function

    End Class
End Namespace
