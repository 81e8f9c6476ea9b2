
' Converts a whole V40 device, or its device data, to the V322 model by calling the
' DataConvertV322 V40toV322 converter. It returns that result with no added state.
Namespace V40toV322
    ''' <summary>
    ''' Forwards to the v4 DataConvertV322 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV322(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            ' Global. makes the path resolve from the outermost namespace, so this project's own
            ' V40toV322 cannot capture the call.
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.CConvertDevice.DeviceToV322(_Device)
        End Function

        Public Shared Function DataDataToV322(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.CConvertDevice.DataDataToV322(source)
        End Function

    End Class
End Namespace
