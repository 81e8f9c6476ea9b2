' Converts V3.1 device objects to V2.0 form. The device's identity fields are copied directly,
' while device data passes through the V3.1→V3.0, V3.0→V2.3 and V2.3→V2.0 converters in turn.
Namespace V31toV20
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert Device class from V3.1 to V2.0
        ''' </summary>
        ''' <param name="_Device">Source Device object</param>
        ''' <returns>CDevice object with the given information</returns>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV31.CDevice) As v2.DataObject.CDevice
            ' All six fields are copied unchanged. _Device must not be Nothing, because each
            ' property read on it would throw a NullReferenceException.
            Return New v2.DataObject.CDevice() With { _
                    .FWVersion = _Device.FWVersion, _
                    .HostAddress = _Device.HostAddress, _
                    .MacAddress = _Device.MacAddress, _
                    .ModelName = _Device.ModelName, _
                    .SysName = _Device.SysName, _
                    .SysObjectId = _Device.SysObjectId}
        End Function

        Public Shared Function DataDataToV20(ByVal source As DataObjectV31.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            ' The innermost call runs first, so each stage works on the previous stage's output.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DataConvertV31.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)))
        End Function
    End Class
End Namespace
