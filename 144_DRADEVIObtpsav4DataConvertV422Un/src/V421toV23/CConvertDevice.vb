' Converts v4.21 device descriptions to v2.3. The top-level device is copied field by field, while
' the device data is routed through the V421toV30 and V30toV23 converters.
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V421toV23
Public Class CConvertDevice

    Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV421.CDevice) As v2.DataObjectV23.CDevice
        ' Only the six identity fields below are copied into the new object, and any other member
        ' keeps its default. A Nothing _Device raises NullReferenceException on the first field
        ' read.
        Dim objDevice As New v2.DataObjectV23.CDevice
        With objDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return objDevice
    End Function

    ''' <summary>
    ''' From V421 to V23
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV421.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData
        ' The v3.0 device data is an intermediate only; the V30toV23 result is returned.
        Dim DATA As v3.DataObjectV30.Device.CDeviceData = v4.DataConvertV422.UnityToUnity.V421toV30.CConvertDevice.DataDataToV30(source)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DATA)
    End Function

End Class
End Namespace
