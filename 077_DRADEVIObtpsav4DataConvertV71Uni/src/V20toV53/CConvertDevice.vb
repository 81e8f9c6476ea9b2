' Converts a v2 device and its data to the V53 model. Device identity is copied field by field.
' Device data goes through the V20→V23, V23→V30 and V30→V53 converters, and only the last stage
' uses the app option and monochrome flag.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin
Namespace V20toV53
Public Class CConvertDevice

    ''' <summary>
    ''' Only firmware version, host address, MAC address, model name and system name are copied.
    ''' Every other V53 property keeps whatever value the new CDevice starts with.
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV2.CDevice) As DataObjectV53.CDevice
        Dim device As New DataObjectV53.CDevice()
        device.FWVersion = _Device.FWVersion
        device.HostAddress = _Device.HostAddress
        device.MacAddress = _Device.MacAddress
        device.ModelName = _Device.ModelName
        device.SysName = _Device.SysName
        Return device
    End Function

    Public Shared Function DataDatatoV53(ByVal source As DataObjectV2.Device.CDeviceData, _
                                         ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

        Dim dest As New DataObjectV30.Device.CDeviceData()
        Return DataConvertV71.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption, IsMonochrome)
    End Function

End Class
End Namespace
