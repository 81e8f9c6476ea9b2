' Converts V322 device and device-data objects into the v2 DataObject types by forwarding each
' argument unchanged to the matching static method of CConvertDevice in DataConvertV322's
' UnityToUnity.V322toV20 namespace, and returning that method's result.
Imports DO322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports [DO] = DRADEVIO.bt.psa.v2.DataObject
Imports CON40 = DRADEVIO.bt.psa.v4.DataConvertV322

Namespace V322toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DO322.CDevice) As [DO].CDevice
            Dim ret As [DO].CDevice
            ret = CON40.UnityToUnity.V322toV20.CConvertDevice.DeviceToV20(_Device)
            Return ret
        End Function

        Public Shared Function DataDataToV20(ByVal source As DO322.Device.CDeviceData) As [DO].Device.CDeviceData
            Dim ret As [DO].Device.CDeviceData
            ret = CON40.UnityToUnity.V322toV20.CConvertDevice.DataDataToV20(source)
            Return ret
        End Function
    End Class
End Namespace
