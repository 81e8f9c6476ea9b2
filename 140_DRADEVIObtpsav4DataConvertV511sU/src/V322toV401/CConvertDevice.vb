' Entry point for converting a whole V322 device, or only its device data, to V401 by forwarding
' to the CConvertDevice class under DataConvertV401.UnityToUnity.V322toV401.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V322toV401

    Public Class CConvertDevice

        Public Shared Function DeviceToV401(ByVal _Device As V322.CDevice) As V401.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.CConvertDevice.DeviceToV401(_Device)
        End Function

        Public Shared Function DataDataToV401(ByVal source As V322.Device.CDeviceData) As V401.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.CConvertDevice.DataDataToV401(source)
        End Function

    End Class

End Namespace
