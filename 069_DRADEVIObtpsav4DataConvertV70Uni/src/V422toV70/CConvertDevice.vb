' Copies the identifying fields of a V422 device (firmware version, host and MAC address, model,
' system name and object ID) into a new V70 device object.
Namespace V422toV70
Partial Public Class CConvertDevice
    Public Shared Function DevicetoV70(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV70.CDevice


        '基本データコンバート
        Dim CDevice As New DRADEVIO.bt.psa.v4.DataObjectV70.CDevice
        With CDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return CDevice

    End Function
End Class
End Namespace
