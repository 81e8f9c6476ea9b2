' Maps v7.2 device objects to v2.0. DeviceToV20 copies six identity fields straight across without
' any intermediate version. DataDataToV20 instead sends device data through the V72toV30, V30toV23
' and V23toV20 stages in turn.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV20
Public Class CConvertDevice

    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
        Dim Dev As New DRADEVIO.bt.psa.v2.DataObject.CDevice
        Dev.FWVersion = _Device.FWVersion
        Dev.HostAddress = _Device.HostAddress
        Dev.MacAddress = _Device.MacAddress
        Dev.ModelName = _Device.ModelName
        Dev.SysName = _Device.SysName
        Dev.SysObjectId = _Device.SysObjectId
        Return Dev
    End Function

    ''' <summary>
    ''' oAppOption reaches only the first stage; the later stages work from the v3.0 and v2.3
    ''' results alone.
    ''' </summary>
    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DataConvertV72.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV72.UnityToUnity.V72toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function

End Class
End Namespace
