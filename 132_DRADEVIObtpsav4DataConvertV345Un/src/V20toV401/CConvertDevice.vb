' Converts a whole v2 device, or its device data, to V401 by forwarding each to the matching
' V20toV401.CConvertDevice in the DataConvertV401 library in a single call. Neither method uses
' the V23 and V30 intermediate stages that the other converters here chain through.
Namespace V20toV401
    Public Class CConvertDevice

        Public Shared Function DeviceToV401(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DeviceToV401(_Device)
            Return ret
        End Function

        Public Shared Function DataDataToV401(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DataDataToV401(source)
            Return ret
        End Function
    End Class
End Namespace
