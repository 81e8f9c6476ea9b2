' Converts V23 device objects to V32. The device identity record is converted by direct field
' copy. The full device data is passed first through the V30 converter and then through the
' V30-to-V32 converter.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports CConvertDevice_v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice
Imports CConvertDevice_v32 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV32.CConvertDevice

Namespace V23toV32
Public Class CConvertDevice

    Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
        ' Only the six identity fields below are copied. Every other member of the new V32 device
        ' keeps the value its constructor sets.
        Dim objDevice As New DRADEVIO.bt.psa.v3.DataObjectV32.CDevice()

        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice
    End Function

    Public Shared Function DataDataToV32(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData

        Dim objTemp = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData()
        objTemp = CConvertDevice_v30.DataDataToV30(source)

        ' The V32 stage gets the V30 object returned by DataDataToV30 on the line above.
        Dim objDest = CConvertDevice_v32.DataDataToV32(objTemp)
        Return objDest

    End Function

End Class
End Namespace
