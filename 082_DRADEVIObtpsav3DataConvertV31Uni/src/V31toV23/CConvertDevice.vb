' Converts V3.1 device objects into V2.3 ones. DeviceToV23 copies identity fields directly.
' DataDataToV23 passes the data through the V3.0 shape, chaining the existing V3.1-to-V3.0 and
' V3.0-to-V2.3 converters, so no field mapping is kept here.
Namespace V31toV23
Public Class CConvertDevice

#Region "Public"

    Public Shared Function DeviceToV23(ByVal _Device As V3.DataObjectV31.CDevice) As V2.DataObjectV23.CDevice

        Dim objTarget As New V2.DataObjectV23.CDevice

        ' Only these six fields are copied, and any other V2.3 field keeps whatever its
        ' constructor set.
        objTarget.FWVersion = _Device.FWVersion
        objTarget.HostAddress = _Device.HostAddress
        objTarget.MacAddress = _Device.MacAddress
        objTarget.ModelName = _Device.ModelName
        objTarget.SysName = _Device.SysName
        objTarget.SysObjectId = _Device.SysObjectId

        Return objTarget

    End Function

    Public Shared Function DataDataToV23(ByVal source As V3.DataObjectV31.Device.CDeviceData) _
    As V2.DataObjectV23.Device.CDeviceData

        Dim objV30Data As V3.DataObjectV30.Device.CDeviceData = _
            V3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)
        Return V3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(objV30Data)

    End Function

#End Region

End Class
End Namespace
