' Converts a whole V23 device, or just its device data, straight to V34 by delegating to the
' V23toV34 CConvertDevice in the DataConvertV34 library, without the V30 step the other converters
' here use.
Namespace V23toV34
Public Class CConvertDevice

    Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice

        DeviceToV34 = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DeviceToV34(_Device)

    End Function
    Public Shared Function DataDataToV34(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

        DataDataToV34 = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DataDataToV34(source)

    End Function

End Class
End Namespace
