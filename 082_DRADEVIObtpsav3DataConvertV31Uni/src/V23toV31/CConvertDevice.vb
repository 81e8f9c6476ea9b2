' Builds V3.1 device objects from V2.3 ones. Device identity is copied field by field directly,
' while device data passes through the DataConvertV30 converter and then the local V30toV31
' converter.
Namespace V23toV31
    Public Class CConvertDevice
        Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As bt.psa.v3.DataObjectV31.CDevice
            ' Only these six identity properties are copied; any others keep a new instance's
            ' defaults. A Nothing _Device throws NullReferenceException at the first read.
            Dim V3CDevice As New bt.psa.v3.DataObjectV31.CDevice
            With V3CDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return V3CDevice
        End Function

        Public Shared Function DataDataToV31(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            dest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Return V30toV31.CConvertDevice.DataDataToV31(dest)
        End Function
    End Class
End Namespace
