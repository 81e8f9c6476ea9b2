' Exposes V34-to-V23 whole-device conversion by forwarding each call to the same-named class in
' the DataConvertV34.UnityToUnity namespace.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Namespace V34toV23
Public Class CConvertDevice
    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV34.CDevice) As DataObjectV23.CDevice
        ' The result is returned unchanged, so any Nothing or failure comes straight from the
        ' delegated converter.
        Dim retData As DataObjectV23.CDevice = DataConvertV34.UnityToUnity.V34toV23.CConvertDevice.DeviceToV23(_Device)
        Return retData
    End Function

    Public Shared Function DataDataToV23(ByVal source As DataObjectV34.Device.CDeviceData) As DataObjectV23.Device.CDeviceData
        Dim retData As DataObjectV23.Device.CDeviceData = DataConvertV34.UnityToUnity.V34toV23.CConvertDevice.DataDataToV23(source)
        Return retData
    End Function
End Class
End Namespace
