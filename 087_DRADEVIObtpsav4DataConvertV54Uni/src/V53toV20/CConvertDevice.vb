' Converts a V53 device description and its device data into the V2 forms. The device header is
' copied field by field directly. Device data instead passes through the V53-to-V30, V30-to-V23
' and V23-to-V20 converters in turn, and only the first stage uses the application options.
Imports V2PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V2Device = DRADEVIO.bt.psa.v2.DataObject

Imports V53DeviceInc = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V23DeviceInc = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V2DeviceInc = DRADEVIO.bt.psa.v2.DataObject.Device

Imports V53ConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV30
Imports V30ConvertV23 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23
Imports V23ConvertV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V53toV20
Public Class CConvertDevice
    '------------------------------------------------------------------------------------------
    ' CDevice
    '------------------------------------------------------------------------------------------

    ' ConvertCDevice
    Public Shared Function DeviceToV20(ByVal _Device As V53Device.CDevice) As V2Device.CDevice

        ' Only these six identity fields are copied, and any other property stays at the new
        ' object's defaults. A Nothing argument fails with a NullReferenceException at the first
        ' property read.
        Dim oDevice As New V2Device.CDevice
        oDevice.FWVersion = _Device.FWVersion
        oDevice.HostAddress = _Device.HostAddress
        oDevice.MacAddress = _Device.MacAddress
        oDevice.ModelName = _Device.ModelName
        oDevice.SysName = _Device.SysName
        oDevice.SysObjectId = _Device.SysObjectId

        Return oDevice

    End Function

    '------------------------------------------------------------------------------------------
    ' CDeviceData
    '------------------------------------------------------------------------------------------

    ' ConvertCDeviceData
    Public Shared Function DataDataToV20(ByVal source As V53DeviceInc.CDeviceData, _
                                       ByVal oAppOption As V2PluginInterface.AppOption.CAppOption _
                                       ) As V2DeviceInc.CDeviceData

        ' oAppOption reaches only the V53-to-V30 step; each later stage takes just the previous
        ' stage's result.
        Dim s5 As V23DeviceInc.CDeviceData = V30ConvertV23.CConvertDevice.DataDataToV23(V53ConvertV30.CConvertDevice.DataDataToV30(source, oAppOption))

        Return V23ConvertV20.CConvertDevice.DataDataToV23(s5)

    End Function

End Class
End Namespace
