' Moves a v2 device and its device data to the v5.0 object model. The device header is converted
' by copying fields directly, and the device data by chaining the v2.3, v3.0 and v5.0 converters.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DeviceV2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DeviceV3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DeviceV5 = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports PluginInterfaceV2 = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace V20toV50
''' <summary>CConvertDevice</summary>
Public Class CConvertDevice

    ''' <summary>
    ''' Copies only the firmware version, host address, MAC address, model name and system name into
    ''' a new v5.0 device. A Nothing _Device raises NullReferenceException at the first property
    ''' read.
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As DataObjectV2.CDevice) _
    As DataObjectV50.CDevice

        Dim retDevice As New DataObjectV50.CDevice

        retDevice.FWVersion = _Device.FWVersion
        retDevice.HostAddress = _Device.HostAddress
        retDevice.MacAddress = _Device.MacAddress
        retDevice.ModelName = _Device.ModelName
        retDevice.SysName = _Device.SysName

        Return retDevice

    End Function

    ''' <summary>
    ''' oAppOption is not used by the v2.3 or v3.0 stages; it goes only to the final V30toV50
    ''' DataDataToV50 call.
    ''' </summary>
    Public Shared Function DataDataToV50(ByVal source As DeviceV2.CDeviceData, _
                                         ByVal oAppOption As PluginInterfaceV2.AppOption.CAppOption) As DeviceV5.CDeviceData
        Dim DeviceDataV30 As New DeviceV3.CDeviceData

        ' Reads inside out: V20toV23 DataDataToV23 runs first, and its result feeds V23toV30
        ' DataDataToV30. The v3.0 data that call returns replaces the instance created on the line
        ' above.
        DeviceDataV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

        Dim dest As DeviceV5.CDeviceData

        dest = V30toV50.CConvertDevice.DataDataToV50(DeviceDataV30, oAppOption)

        Return dest
    End Function

End Class
End Namespace
