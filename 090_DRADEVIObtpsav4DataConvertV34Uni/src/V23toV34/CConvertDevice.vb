' Builds V34 device objects from V23 ones. Basic identity fields are copied directly, while
' detailed device data is routed through the V30 format before it reaches V34.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV34

    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As DataObjectV23.CDevice) As DataObjectV34.CDevice
            ' Each call creates a fresh V34 device, copies only the six fields below from _Device,
            ' and requires _Device not to be Nothing.
            Dim objDevice As New DataObjectV34.CDevice
            '■FWVersion 
            objDevice.FWVersion = _Device.FWVersion
            '■HostAddress 
            objDevice.HostAddress = _Device.HostAddress
            '■MacAddress 
            objDevice.MacAddress = _Device.MacAddress
            '■ModelName 
            objDevice.ModelName = _Device.ModelName
            '■SysName 
            objDevice.SysName = _Device.SysName
            '■SysObjectId 
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        ''' <summary>
        ''' CDeviceData
        ''' </summary>
        Public Shared Function DataDataToV34(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV34.Device.CDeviceData
            Dim conv As New DataObjectV30.Device.CDeviceData
            ' This call's result replaces the empty V30 object created on the line above, and that
            ' result is what the V30-to-V34 stage reads.
            conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Return V30toV34.CConvertDevice.DataDataToV34(conv)

        End Function

    End Class

End Namespace
