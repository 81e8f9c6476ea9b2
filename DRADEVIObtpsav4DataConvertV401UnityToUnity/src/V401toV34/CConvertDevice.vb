' Converts a whole V4.01 device, or only its device data, to V34 in two hops. V401toV40 yields a
' complete V4.0 object, which the V40toV34 converter from the V34 conversion library turns into
' the result.
Imports V401Obj = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DstObj = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34

Namespace V401toV34
    ''' <summary>V4.01 data to V34: V401toV40, then V40toV34.</summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV34(ByVal _Device As V401Obj.CDevice) As DstObj.CDevice
            ' The V4.0 device is only an intermediate, and this method neither keeps nor returns
            ' it.
            Return Last.CConvertDevice.DeviceToV34(Own.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV34(ByVal source As V401Obj.Device.CDeviceData) As DstObj.Device.CDeviceData
            Return Last.CConvertDevice.DataDataToV34(Own.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
