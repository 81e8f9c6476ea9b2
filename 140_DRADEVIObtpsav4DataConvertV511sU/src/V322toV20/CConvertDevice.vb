' Exposes the V322-to-V20 whole-device and device-data conversions here by forwarding each call
' unchanged to DataConvertV322's UnityToUnity.V322toV20.CConvertDevice.
Namespace V322toV20
    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.CConvertDevice.DeviceToV20(_Device)

        End Function

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.CConvertDevice.DataDataToV20(source)

        End Function


    End Class

End Namespace
