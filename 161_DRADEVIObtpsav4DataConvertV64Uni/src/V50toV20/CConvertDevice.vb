' Converts device records from the V50 model to V20. Identity fields are copied directly, while
' device data goes through the V50-to-V30, V30-to-V23 and V23-to-V20 converters.
Namespace V50toV20
Public Class CConvertDevice
    ''' <summary>
    ''' Returns a new V20 device holding firmware version, host and MAC address, model name, system
    ''' name and system object id, the only six fields set here.
    ''' </summary>
    Public Overloads Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
        Dim _Device2 As New DRADEVIO.bt.psa.v2.DataObject.CDevice
        With _Device2
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        DeviceToV20 = _Device2
    End Function

    Public Overloads Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
        ' The application options reach only the first, V50-to-V30, step of the chain.
        Dim v23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption))
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23Data)
    End Function

End Class
End Namespace
