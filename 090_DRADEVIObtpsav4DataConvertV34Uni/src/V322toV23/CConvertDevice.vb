' Converts a V322 device, or only its device data, to the V23 form by forwarding each call
' unchanged to the same-named converter in DataConvertV322.UnityToUnity.
Namespace V322toV23
Public Class CConvertDevice
    Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        ' This is a single direct step with no V40 intermediate, and the object that converter
        ' returns is handed back as is.
        Dim Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.CConvertDevice.DeviceToV23(_Device)
        Return Device
    End Function
    Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
        Dim dataData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.CConvertDevice.DataDataToV23(source)
        Return dataData
    End Function
End Class
End Namespace
