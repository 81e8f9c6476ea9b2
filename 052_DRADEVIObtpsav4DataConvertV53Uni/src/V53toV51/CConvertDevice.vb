' Copies the six identity fields of a V53 device (firmware version, host and MAC address, model,
' system name and object id) into a new V51 device, leaving the source untouched.
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV51
Partial Public Class CConvertDevice

    Public Shared Function DeviceToV51(ByVal _Device As V53.CDevice) As V51.CDevice
        Dim newDevice As New V51.CDevice
        newDevice.FWVersion = _Device.FWVersion
        newDevice.HostAddress = _Device.HostAddress
        newDevice.MacAddress = _Device.MacAddress
        newDevice.ModelName = _Device.ModelName
        newDevice.SysName = _Device.SysName
        newDevice.SysObjectId = _Device.SysObjectId
        Return newDevice
    End Function

End Class
End Namespace
