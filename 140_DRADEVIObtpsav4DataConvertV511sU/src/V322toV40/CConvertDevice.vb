' Entry point for converting a complete V322 device, or only its device data, to V40. Each call
' hands its object straight to the same-named method in the UnityToUnity V322toV40 namespace and
' returns the result unchanged.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V322toV40
    Public Class CConvertDevice
        Public Shared Function DeviceToV40(ByVal _Device As V322.CDevice) As V40.CDevice
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DeviceToV40(_Device))
        End Function
        Public Shared Function DataDataToV40(ByVal _DeviceData As V322.Device.CDeviceData) As V40.Device.CDeviceData
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DataDataToV40(_DeviceData))
        End Function

    End Class
End Namespace
