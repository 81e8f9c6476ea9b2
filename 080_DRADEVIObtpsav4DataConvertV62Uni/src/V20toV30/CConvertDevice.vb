' Forwards whole-device and device-data conversion from v2.0 to v3.0 to the v3 library's V20toV30
' CConvertDevice.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice
Namespace V20toV30
    Public Class CConvertDevice
        Public Shared Function DeviceToV30( _
                ByVal _Device As v2.DataObject.CDevice _
                ) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            ' The full name is needed: an unqualified DeviceToV30 here would call this method
            ' itself without end.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
