' Converts a whole v31 device, or just its device data, back to v30. Both methods pass their
' argument to DataConvertV31.UnityToUnity.V31toV30.CConvertDevice and return its result unchanged.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Common

Namespace V31toV30
	Public Class CConvertDevice
        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
