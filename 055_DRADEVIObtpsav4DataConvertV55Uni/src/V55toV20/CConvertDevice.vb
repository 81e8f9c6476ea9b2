' Converts V55 device records to V20. DeviceToV20 copies identity fields directly. DataDataToV20
' runs the device data through the V55→V30, V30→V23 and V23→V20 converters, and the application
' options reach only the first of these stages.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V55DataObject = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V20DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports ConvV55toV30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30
Imports ConvV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23
Imports ConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V55toV20

  Public Class CConvertDevice

    Public Shared Function DeviceToV20(ByVal _Device As V55DataObject.CDevice) As V20DataObject.CDevice
      Dim oDevice As New V20DataObject.CDevice

      ' Only these six fields are carried over, and every other property of the new V20 device is
      ' left as the fresh object has it. _Device must be non-null because its fields are read
      ' directly.
      With oDevice
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId
      End With

      Return oDevice
    End Function

    Public Shared Function DataDataToV20(ByVal source As V55DataObject.Device.CDeviceData, ByVal oAppOption As CAppOption) As V20DataObject.Device.CDeviceData
      Return ConvV23toV20.CConvertDevice.DataDataToV23(ConvV30toV23.CConvertDevice.DataDataToV23(ConvV55toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function
  End Class
End Namespace
