' Forwards whole-device and device-data conversion from v2 to v3.0 straight to the v3 library's
' V20toV30 converter in one call, with no intermediate v2.3 stage.
Option Strict Off
Option Explicit On

Namespace V20toV30
Public Class CConvertDevice

    Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
    End Function

    Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
    End Function

End Class
End Namespace
