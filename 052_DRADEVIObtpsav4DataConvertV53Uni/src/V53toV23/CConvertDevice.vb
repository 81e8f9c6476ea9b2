' Brings V53 device objects down to V23. DeviceToV23 copies six identifying fields directly into a
' new V23 device, while DataDataToV23 routes the device data through V30 and passes the app option
' only to the V53toV30 step.
Namespace V53toV23
    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

            Dim _des As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice()

            _des.FWVersion = _Device.FWVersion
            _des.HostAddress = _Device.HostAddress
            _des.MacAddress = _Device.MacAddress
            _des.ModelName = _Device.ModelName
            _des.SysName = _Device.SysName
            _des.SysObjectId = _Device.SysObjectId
            Return _des
        End Function

        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As psa.v2.DataObjectV23.Device.CDeviceData

            ' The V30toV23 step takes no app option, so any option-dependent handling happens in
            ' this first stage.
            Dim item30 As psa.v3.DataObjectV30.Device.CDeviceData = V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Dim item23 As psa.v2.DataObjectV23.Device.CDeviceData = v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(item30)

            Return item23
        End Function
    End Class
End Namespace
