' Exposes the whole-device and device-data conversions from version 3.0 to version 2.0. Both
' delegate in a single step to the v3 library's V30toV20 converter, with no intermediate version
' 2.3 object.
Namespace V30toV20

    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

        Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function

    End Class

End Namespace
