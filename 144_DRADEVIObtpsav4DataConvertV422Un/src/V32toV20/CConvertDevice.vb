' Routes V32-to-V20 conversion of a whole device and of its device data to the V32toV20
' CConvertDevice class of the DataConvertV32 library. The other V32toV20 classes chain per-stage
' converters instead. Both methods return the library's result unchanged.
Imports DRADEVIO.bt.psa.v3.DataConvertV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV20
Public Class CConvertDevice

    Public Shared Function DeviceToV20(ByVal _Device As bt.psa.v3.DataObjectV32.CDevice) As bt.psa.v2.DataObject.CDevice
        Dim tmpDevice As bt.psa.v2.DataObject.CDevice

        tmpDevice = bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DeviceToV20(_Device)

        Return tmpDevice
    End Function

    Public Shared Function DataDataToV20(ByVal source As bt.psa.v3.DataObjectV32.Device.CDeviceData) As bt.psa.v2.DataObject.Device.CDeviceData
        Dim tmpObj As bt.psa.v2.DataObject.Device.CDeviceData
        tmpObj = bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DataDataToV20(source)

        Return tmpObj
    End Function

End Class
End Namespace
