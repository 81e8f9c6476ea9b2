' Converts a whole V4.01 device, or only its device data, to V20. It first produces a complete
' V4.0 object with V401toV40 and then converts that with V40toV20.
Imports V401Obj = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DstObj = DRADEVIO.bt.psa.v2.DataObject
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20

Namespace V401toV20
    ''' <summary>V4.01 data to V20: V401toV40, then V40toV20.</summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As V401Obj.CDevice) As DstObj.CDevice
            ' The second hop sees only the V4.0 device, so only what that object carries can reach
            ' the V20 result.
            Return Last.CConvertDevice.DeviceToV20(Own.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV20(ByVal source As V401Obj.Device.CDeviceData) As DstObj.Device.CDeviceData
            Return Last.CConvertDevice.DataDataToV20(Own.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
