' Converts a V30 device, or only its device data, to V20 by delegating in a single call to the
' V30toV20 converter of the V30 library. Unlike the other V30toV20 classes here, there is no V23
' intermediate step, and the returned object is exactly what that converter produces.
Namespace V30toV20
    Public Class CConvertDevice
        '-------------------------------------------------------------------------------
        '   デバイスの変換
        '-------------------------------------------------------------------------------
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

            DeviceToV20 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)

        End Function

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

            DataDataToV20 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)

        End Function

        Public Sub New()
        End Sub
    End Class
End Namespace
