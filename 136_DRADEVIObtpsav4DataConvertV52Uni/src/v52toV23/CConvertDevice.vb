' Converts a V52 device record and its data into V23 form. DeviceToV23 copies identification
' fields directly, while DataDataToV23 goes through V30. The application option is passed only to
' the V52-to-V30 step.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace v52toV23
Public Class CConvertDevice

    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV52.CDevice) As DataObjectV23.CDevice
        ' Only the six identification properties below are carried over; any other V23 property
        ' keeps its constructor value. _Device must not be Nothing, because its properties are
        ' read without a check.
        Dim pResult As New DataObjectV23.CDevice
        pResult.FWVersion = _Device.FWVersion
        pResult.HostAddress = _Device.HostAddress
        pResult.MacAddress = _Device.MacAddress
        pResult.ModelName = _Device.ModelName
        pResult.SysName = _Device.SysName
        pResult.SysObjectId = _Device.SysObjectId

        Return pResult
    End Function
    Public Shared Function DataDataToV23(ByVal source As DataObjectV52.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData
        Return DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV52.UnityToUnity.v52toV30.CConvertDevice.DataDataToV30(source, oAppOption))
    End Function
End Class
End Namespace
