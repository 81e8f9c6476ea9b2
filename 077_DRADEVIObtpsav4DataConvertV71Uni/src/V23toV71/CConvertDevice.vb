Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V23toV71
Public Class CConvertDevice
    ''' <summary>
    ''' Only these six identity fields are copied. Every other property of the returned CDevice
    ''' keeps its default value.
    ''' </summary>
    Public Shared Function DevicetoV71(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As CDevice
        Return New CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
    End Function

    Public Shared Function DataDatatoV71(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Device.CDeviceData
        Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        ' Two steps, 2.3 to 3.0 and then 3.0 to 7.1. "V3" resolves to DRADEVIO.bt.psa.v3 because
        ' VB names are case-insensitive. The options and monochrome flag reach only the second
        ' step.
        Return V30toV71.CConvertDevice.DataDatatoV71(V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome)
    End Function

End Class
End Namespace
