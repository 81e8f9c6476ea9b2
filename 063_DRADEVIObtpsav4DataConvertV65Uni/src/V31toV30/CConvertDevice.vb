' Converts V31 device objects and their device data to V30 form by forwarding each call to the V31
' converter library and returning its result unchanged; the class holds no state.
Imports CDevice30 = DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
Imports CDevice31 = DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
Imports CDeviceData30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
Imports CDeviceData31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
Imports CConvertDeviceV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice

Namespace V31toV30
Public Class CConvertDevice

    Public Shared Function DeviceToV30(ByVal _Device As CDevice31) As CDevice30
        Return CConvertDeviceV31.DeviceToV30(_Device)
    End Function

    Public Shared Function DataDataToV30(ByVal source As CDeviceData31) As CDeviceData30
        Return CConvertDeviceV31.DataDataToV30(source)
    End Function

End Class
End Namespace
