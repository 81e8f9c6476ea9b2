' Forwards whole-device and device-data conversion from v2.0 to v3.0 straight to the
' DataConvertV30 library's V20toV30 CConvertDevice. It skips the v2.3 step that the other V20toV30
' classes here use.
Namespace V20toV30

    Public Class CConvertDevice

#Region "Method"

        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
        End Function

#End Region

    End Class
End Namespace
