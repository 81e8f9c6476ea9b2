' Builds V3.2 device objects from V2.0 ones. The device identity is copied field by field with no
' intermediate versions, while device data passes through the V2.3 and V3.0 converters before
' reaching V3.2.
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Namespace V20toV32
    Public Class CConvertDevice
        Public Shared Function DeviceToV32(ByVal _Device As v2.DataObject.CDevice) As v3.DataObjectV32.CDevice
            Dim myDevice As New v3.DataObjectV32.CDevice


            ' Only these six identity properties are carried over. Any other property of the new
            ' CDevice keeps whatever value its constructor gives it.
            myDevice.FWVersion = _Device.FWVersion
            myDevice.HostAddress = _Device.HostAddress
            myDevice.MacAddress = _Device.MacAddress
            myDevice.ModelName = _Device.ModelName
            myDevice.SysName = _Device.SysName
            myDevice.SysObjectId = _Device.SysObjectId
            Return myDevice
        End Function

        Public Shared Function DataDataToV32(ByVal source As v2.DataObject.Device.CDeviceData) As v3.DataObjectV32.Device.CDeviceData
            Dim dest As New v3.DataObjectV30.Device.CDeviceData()
            ' The V2.0 data is converted to V2.3 and then to V3.0. The V3.0 result becomes the
            ' input to the final V3.2 step.
            dest = V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            Return V30toV32.CConvertDevice.DataDataToV32(dest)
        End Function


    End Class
End Namespace
