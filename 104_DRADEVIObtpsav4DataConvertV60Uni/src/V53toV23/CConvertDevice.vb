' Converts device descriptions and device data from the V53 model to the V23 model. DeviceToV23
' copies six identity fields directly into a new V23 device. DataDataToV23 instead goes through
' V30, first with this assembly's V53toV30 converter and then with the V3 library's V30toV23
' converter.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Function
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Function
Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Function
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV23
Public Class CConvertDevice
    ''' <summary>
    ''' Returns a new V23 device holding only the firmware version, host and MAC address, model
    ''' name, system name and system object id; no other V53 field is carried over.
    ''' </summary>
    Public Shared Function DeviceToV23(ByVal _Device As V53.CDevice) As V2.DataObjectV23.CDevice
        Dim oDeviceV23 As New V2.DataObjectV23.CDevice
        oDeviceV23.FWVersion = _Device.FWVersion
        oDeviceV23.HostAddress = _Device.HostAddress
        oDeviceV23.MacAddress = _Device.MacAddress
        oDeviceV23.ModelName = _Device.ModelName
        oDeviceV23.SysName = _Device.SysName
        oDeviceV23.SysObjectId = _Device.SysObjectId
        Return oDeviceV23
    End Function
    Public Shared Function DataDataToV23(ByVal source As V53.Device.CDeviceData, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObjectV23.Device.CDeviceData
        ' oAppOption is used only in the V53-to-V30 step; the V30toV23 step receives just the
        ' intermediate data.
        Dim oResultV30 As V3.DataObjectV30.Device.CDeviceData = V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
        Return V3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(oResultV30)

    End Function
End Class
End Namespace
