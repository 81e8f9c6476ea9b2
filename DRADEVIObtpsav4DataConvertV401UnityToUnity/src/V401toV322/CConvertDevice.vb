' Converts a whole V4.01 device, or only its device data, to V322 in two hops. V401toV40 yields a
' complete V4.0 object, which the V40toV322 converter from the V322 conversion library turns into
' the result.
Imports V401Obj = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DstObj = DRADEVIO.bt.psa.v4.DataObjectV322
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322

Namespace V401toV322
    ''' <summary>V4.01 data to V322: V401toV40, then V40toV322.</summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV322(ByVal _Device As V401Obj.CDevice) As DstObj.CDevice
            ' The V4.0 device is only an intermediate, and this method neither keeps nor returns
            ' it.
            Return Last.CConvertDevice.DeviceToV322(Own.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV322(ByVal source As V401Obj.Device.CDeviceData) As DstObj.Device.CDeviceData
            Return Last.CConvertDevice.DataDataToV322(Own.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
