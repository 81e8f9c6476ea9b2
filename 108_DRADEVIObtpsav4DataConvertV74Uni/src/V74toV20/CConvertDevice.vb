' Converts V74 device identity and device data objects to V20. Identity fields are copied
' directly. The full device data goes through the V74-to-V30, V30-to-V23 and V23-to-V20 device
' converters in turn.
Imports V20DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports V74DataObject = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V23Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V74toV20
    Public Class CConvertDevice
        ''' <summary>
        ''' V74 to V20 V20DeviceObject
        ''' </summary>
        ''' <param name="_Device">V74DeviceObject</param>
        ''' <returns>V20DeviceObject</returns>
        Public Overloads Shared Function DeviceToV20(ByVal _Device As V74DataObject.CDevice) As V20DataObject.CDevice
            ' Only these six identity fields are carried over, and no other member of the V74
            ' device is read.
            Return New V20DataObject.CDevice() With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function
        ''' <summary>
        ''' V74 to V20 V20DeviceDataObject
        ''' </summary>
        ''' <param name="source">V74DeviceDataObject</param>
        ''' <returns>V20DeviceDataObject</returns>
        Public Overloads Shared Function DataDataToV20(ByVal source As V74DataObject.Device.CDeviceData, ByVal oAppOption As V23Plugin.CAppOption) As V20DataObject.Device.CDeviceData
          ' oAppOption is used only by the first stage. The later stages work from the converted
          ' V30 and V23 data alone.
          Return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(V74toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
        End Function

    End Class
End Namespace
