Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V53toV23
''' <summary>
''' Converts V53 device data to V23 in two steps: V53 to V30 here, then the existing V30 to V23
''' converter.
''' </summary>
Public Class CConvertDevice

    '**************************************************************************************************
    '* Method Name  :DeviceToV23
    '*
    '* Description  : To convert device object from version [V53] to [V23].
    '*
    '* Argument     : <in>: _Device: obsolete V53 device object.
    '*
    '* Return Value : Device Object [V23]
    '**************************************************************************************************
    Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As v2.DataObjectV23.CDevice
        'To create a V23 device object.
        Dim Device23 As New v2.DataObjectV23.CDevice

        'To initialize the V23 information by the whole device object from [V53].
        Device23.FWVersion = _Device.FWVersion
        Device23.HostAddress = _Device.HostAddress
        Device23.MacAddress = _Device.MacAddress
        Device23.ModelName = _Device.ModelName
        Device23.SysName = _Device.SysName
        ' Only these identity fields are copied; a new V23 object is always returned.
        Device23.SysObjectId = _Device.SysObjectId

        Return Device23

    End Function


    '**************************************************************************************************
    '* Method Name  :DataDataToV23
    '*
    '* Description  : Convert the whole device data from Version [V53] to Version [V23]. 
    '*
    '* Argument     : <in>:sourceData: obsolete V53 device object.
    '*                     oAppOption: application option object.
    '*
    '* Return Value : Device Data [V23]
    '**************************************************************************************************
    Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.CDeviceData
        Dim _DeviceData30 As v3.DataObjectV30.Device.CDeviceData
        'To change DeviceData [V30] from [V53]
        _DeviceData30 = V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
        ' oAppOption is used only by the V53 to V30 step; the V30 to V23 step takes no options.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(_DeviceData30)
    End Function

End Class
End Namespace
