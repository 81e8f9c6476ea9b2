' Converts V42 device objects into V23 form. DeviceToV23 builds the V23 object itself by copying
' fields. DataDataToV23 does no mapping of its own: it chains the V42-to-V30 converter with the
' V30-to-V23 converter, and only the V30 object passes between the two steps.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV23
    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As V42.CDevice) As V23.CDevice
            Dim objDevice As New V23.CDevice
            ' Only these six fields are copied, and every other V23 property keeps the value its
            ' constructor gave it.
            With _Device
                objDevice.FWVersion = .FWVersion
                objDevice.HostAddress = .HostAddress
                objDevice.MacAddress = .MacAddress
                objDevice.ModelName = .ModelName
                objDevice.SysName = .SysName
                objDevice.SysObjectId = .SysObjectId
            End With
            Return objDevice
        End Function

        Public Shared Function DataDataToV23(ByVal source As V42.Device.CDeviceData) As V23.Device.CDeviceData
            Dim tmp30DeviceData As V30.Device.CDeviceData
            tmp30DeviceData = V42toV30.CConvertDevice.DataDataToV30(source)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(tmp30DeviceData)
        End Function
    End Class
End Namespace
