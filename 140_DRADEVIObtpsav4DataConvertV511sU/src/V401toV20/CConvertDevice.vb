' Hands whole-device and device-data conversion from V401 to V20 straight to the CConvertDevice
' class under DataConvertV401.UnityToUnity.V401toV20 and returns its result unchanged.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V401toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV401.CDevice) As DataObjectV20.CDevice
            Return DataConvertV401.UnityToUnity.V401toV20.CConvertDevice.DeviceToV20(_Device)
        End Function


        Public Shared Function DataDataToV20(ByVal source As DataObjectV401.Device.CDeviceData) As DataObjectV20.Device.CDeviceData
            Return DataConvertV401.UnityToUnity.V401toV20.CConvertDevice.DataDataToV20(source)
        End Function

    End Class
End Namespace
