' Turns a v2 device and its device data into the V53 model. Identity fields are copied directly,
' while device data goes through the V20toV23, V23toV30 and V30toV53 converters in order.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53
Namespace V20toV53
Public Class CConvertDevice
    ''' <summary>
    ''' Only these five identity fields are copied; any other V53 device property keeps whatever the
    ''' constructor sets.
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV53.CDevice
        Dim NewDevice As v4.DataObjectV53.CDevice = New v4.DataObjectV53.CDevice()
        NewDevice.FWVersion = _Device.FWVersion
        NewDevice.HostAddress = _Device.HostAddress
        NewDevice.MacAddress = _Device.MacAddress
        NewDevice.ModelName = _Device.ModelName
        NewDevice.SysName = _Device.SysName
        DevicetoV53 = NewDevice
    End Function

    Public Shared Function DataDatatoV53(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
        Dim oDeviceDataV30 As v3.DataObjectV30.Device.CDeviceData = New v3.DataObjectV30.Device.CDeviceData()

        oDeviceDataV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        ' oAppOption and IsMonochrome are used only by this final V30toV53 step; the two earlier
        ' steps receive only the data.
        Return v4.DataConvertV53.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(oDeviceDataV30, oAppOption, IsMonochrome)
    End Function
End Class
End Namespace
