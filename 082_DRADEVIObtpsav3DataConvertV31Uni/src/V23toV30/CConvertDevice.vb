' Moves device identity and device data from the V23 object model to V30. Identity is copied here
' field by field, while device data is delegated to the DataConvertV30 library.
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV30
    Public Class CConvertDevice

        ''' <summary>
        ''' Creates a new V30 device and copies six identity fields; every other property keeps the
        ''' value a freshly constructed V30 CDevice has.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Dim v30Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            ' CDevice resolves to the V30 type through the DataObjectV30 import.
            v30Device = New CDevice

            With v30Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return v30Device

        End Function

        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function

    End Class

End Namespace
