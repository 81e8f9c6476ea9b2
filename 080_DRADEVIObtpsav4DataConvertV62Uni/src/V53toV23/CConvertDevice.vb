' Converts V53 devices to V23 types. The device's identity fields are copied directly, and device
' data goes through V53→V30 and then V30→V23.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V53toV23

    Public Class CConvertDevice

        Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV53.CDevice) As CDevice

            ' The six identity fields are copied as they are, and _Device must not be Nothing.
            Dim oDevice As New CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice
        End Function

        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As CAppOption) As v2.DataObjectV23.Device.CDeviceData
            ' oAppOption is used only by the V53→V30 step.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
        End Function
    End Class

End Namespace
