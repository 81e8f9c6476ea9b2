' Builds v3.2 device objects from v2.0 ones. Identity fields are copied directly, while device
' data is run through the v2.3 and v3.0 converters in turn.
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports v3_0 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports v3_2 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V20toV32
    Public Class CConvertDevice
        ''' <summary>
        ''' create device object V32
        ''' </summary>
        ''' <param name="_Device">v2.0 CDevice data object</param>
        ''' <returns>v3.2 CDevice data object</returns>
        Public Shared Function DeviceToV32(ByVal _Device As v2DataObject.CDevice) As v3_2.CDevice
            ' Only these six identity properties are carried over, and any other v3.2 CDevice
            ' member keeps what its constructor gives it. A Nothing argument raises
            ' NullReferenceException at the first property read.
            Dim oDevice As New v3_2.CDevice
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

        ''' <summary>
        ''' create device object V32
        ''' </summary>
        ''' <param name="source">v2.0 CDeviceData object</param>
        ''' <returns>v3.2 CDeviceData object</returns>
        Public Shared Function DataDataToV32(ByVal source As v2DataObject.Device.CDeviceData) As v3_2.Device.CDeviceData
            Dim dest As New v3_0.Device.CDeviceData
            ' Device data goes from v2.0 to v2.3 to v3.0, and this assignment replaces dest with
            ' the v3.0 stage's result.
            dest = V23toV30.CConvertDevice.DataDataToV30( _
                        V20toV23.CConvertDevice.DataDataToV23(source))

            ' The object from the final v3.0-to-v3.2 step is returned as is.
            Return V30toV32.CConvertDevice.DataDataToV32(dest)
        End Function
    End Class
End Namespace
