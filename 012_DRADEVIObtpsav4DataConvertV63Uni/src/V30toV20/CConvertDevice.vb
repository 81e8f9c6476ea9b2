' Converts a whole V30 device, or only its device data, to the V20 model by handing each call
' directly to the v3 library's V30-to-V20 converter, with no V23 stage in between.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV20
Public Class CConvertDevice

    Public Shared Overloads Function DeviceToV20(ByVal _Device As DataObjectV30.CDevice) As CDevice
        Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
    End Function

    Public Shared Overloads Function DataDataToV20(ByVal source As DataObjectV30.Device.CDeviceData) As Device.CDeviceData
        Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
    End Function

End Class
End Namespace
