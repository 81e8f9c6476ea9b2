' Builds v2.0 device objects from v3.0 ones. The device identity is copied field by field, while
' device data is routed through the v2.3 model.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DBv30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DBv20Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DBv23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DBv30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V30toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DBv30.CDevice) As CDevice
            ' Only six identity fields are copied directly, and any other CDevice members keep the
            ' values the constructor gives them. A Nothing _Device fails at the first field read.
            Dim tmpDevice As New CDevice()

            tmpDevice.FWVersion = _Device.FWVersion
            tmpDevice.HostAddress = _Device.HostAddress
            tmpDevice.MacAddress = _Device.MacAddress
            tmpDevice.ModelName = _Device.ModelName
            tmpDevice.SysName = _Device.SysName
            tmpDevice.SysObjectId = _Device.SysObjectId

            Return tmpDevice
        End Function

        Public Shared Function DataDataToV20(ByVal source As DBv30Device.CDeviceData) As DBv20Device.CDeviceData

            ' Device data is not copied directly: it is converted from v3.0 to v2.3, then handed
            ' to the v2.3 library's converter, which produces the v2.0 result.
            Dim dest23 As DBv23Device.CDeviceData = DataConvertV31.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(source)

            Return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(dest23)
        End Function

    End Class
End Namespace
