' Converts V611 device objects to V23. Device identity is copied directly, while device data goes
' through the V30 conversion first.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V611toV23
    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV611.CDevice) As DataObjectV23.CDevice
            ' The six identity fields are copied one by one into a new object; no V30 step is
            ' involved.
            Dim Dev As New DataObjectV23.CDevice
            With Dev
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return Dev
        End Function

        Public Shared Function DataDataToV23(ByVal source As DataObjectV611.Device.CDeviceData, oAppOption As CAppOption) As DataObjectV23.Device.CDeviceData
            ' oAppOption is used only in the V611-to-V30 step; the V30-to-V23 step takes just the
            ' intermediate data.
            Dim v30 = V611toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Return V30toV23.CConvertDevice.DataDataToV23(v30)
        End Function

    End Class
End Namespace
