' Turns a v2.0 device and its data into V62 objects. Identity fields are copied directly, while
' device data goes through the v2.3 and v3.0 converters before the V62 step.
Namespace V20toV62

Public Class CConvertDevice
    ''' <summary>
    ''' Builds a fresh V62 device from five identity properties copied as they are, without any
    ''' version chain.
    ''' </summary>
    Public Shared Function DevicetoV62(ByVal _Device As bt.psa.v2.DataObject.CDevice) As DataObjectV62.CDevice
        Dim objDevice As New DataObjectV62.CDevice
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        Return objDevice
    End Function

    Public Shared Function DataDatatoV62(ByVal source As bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV62.Device.CDeviceData
        Dim ObjDeviceDataV30 As bt.psa.v3.DataObjectV30.Device.CDeviceData = New bt.psa.v3.DataObjectV30.Device.CDeviceData()
        ' The inner call runs first: v2.0 to v2.3, then v2.3 to v3.0.
        ObjDeviceDataV30 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

        Return V30toV62.CConvertDevice.DataDatatoV62(ObjDeviceDataV30, oAppOption, IsMonochrome)
    End Function
End Class

End Namespace
