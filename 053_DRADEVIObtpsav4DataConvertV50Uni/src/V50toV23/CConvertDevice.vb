' Converts device identity and device data from the V50 model to V23. DeviceToV23 copies six
' identity fields onto a fresh V23 device. DataDataToV23 goes through V30, and the application
' options are used only in the V50-to-V30 step.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV23
Public Class CConvertDevice
    Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice _
                                    ) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        ' Only these six fields are carried over, and every other member keeps the value a new V23
        ' CDevice starts with.
        Dim oDestDevice As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

        oDestDevice.FWVersion = _Device.FWVersion
        oDestDevice.HostAddress = _Device.HostAddress
        oDestDevice.MacAddress = _Device.MacAddress
        oDestDevice.ModelName = _Device.ModelName
        oDestDevice.SysName = _Device.SysName
        oDestDevice.SysObjectId = _Device.SysObjectId

        Return oDestDevice
    End Function

    Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
        Dim dataV30 As v3.DataObjectV30.Device.CDeviceData
        ' Convert To V30
        dataV30 = v4.DataConvertV50.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)
        ' To V23
        Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(dataV30)
    End Function
End Class
End Namespace
