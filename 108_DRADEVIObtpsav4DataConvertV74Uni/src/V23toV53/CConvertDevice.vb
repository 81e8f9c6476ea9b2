' Builds V5.3 device objects from V2.3 ones. The identity record is copied field by field here.
' The device data takes two hops: V2.3 to V3.0 through DataConvertV30, then V3.0 to V5.3 through
' DataConvertV74 with the app option and monochrome flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Namespace V23toV53

Public Class CConvertDevice
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV23.CDevice) As DataObjectV53.CDevice
        ' Only these six identity fields are copied, so any other property of the new V5.3 device
        ' keeps the value its constructor gives it.
        Dim Device As New DataObjectV53.CDevice
        Device.FWVersion = _Device.FWVersion
        Device.HostAddress = _Device.HostAddress
        Device.MacAddress = _Device.MacAddress
        Device.ModelName = _Device.ModelName
        Device.SysName = _Device.SysName
        Device.SysObjectId = _Device.SysObjectId

        Return Device

    End Function

    Public Shared Function DataDatatoV53(ByVal source As DataObjectV23.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
        Dim dest As New DataObjectV30.Device.CDeviceData
        Return DataConvertV74.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome)
    End Function

End Class
End Namespace
