' Converts V72 device objects to V23. DeviceToV23 copies six identity fields directly into a new
' V23 CDevice. DataDataToV23 instead chains the V72toV30 converter, which takes the app options,
' with the V30toV23 converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V72toV23
Public Class CConvertDevice
  ''' <summary>
  ''' Converts a CDevice (v4.72) to a CDevice (v2.2.3.0000).
  ''' </summary>
  ''' <history>
  ''' 2010/05/26  新規作成
  ''' </history>
  Public Shared Function DeviceToV23(ByVal _Device As DataObjectV72.CDevice) As DataObjectV23.CDevice
    Dim tmpDevice As DataObjectV23.CDevice

    ' Only the six fields below are carried over; every other V23 property keeps the value the
    ' constructor gives it.
    tmpDevice = New DataObjectV23.CDevice
    tmpDevice.FWVersion = _Device.FWVersion
    tmpDevice.HostAddress = _Device.HostAddress
    tmpDevice.MacAddress = _Device.MacAddress
    tmpDevice.ModelName = _Device.ModelName
    tmpDevice.SysName = _Device.SysName
    tmpDevice.SysObjectId = _Device.SysObjectId

    Return tmpDevice
  End Function

  Public Shared Function DataDataToV23(ByVal source As DataObjectV72.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData
    ' oAppOption is used only by the V30 step; the V30toV23 step does not take it.
    Return DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V72toV30.CConvertDevice.DataDataToV30(source, oAppOption))
  End Function

End Class
End Namespace
