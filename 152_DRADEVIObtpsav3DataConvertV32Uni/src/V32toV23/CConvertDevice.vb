' Converts device objects from the V32 data model to the V23 model. DeviceToV23 builds the result
' itself by copying six identification fields. DataDataToV23 maps no fields and passes the data
' through V30 first, so any change to V32-to-V30 or V30-to-V23 device conversion shows up here.
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V32toV23

    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Dim wkDevice As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            wkDevice.FWVersion = _Device.FWVersion
            wkDevice.HostAddress = _Device.HostAddress
            wkDevice.MacAddress = _Device.MacAddress
            wkDevice.ModelName = _Device.ModelName
            wkDevice.SysName = _Device.SysName
            wkDevice.SysObjectId = _Device.SysObjectId
            Return wkDevice
        End Function

        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Dim wkV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' Two hops: V32 to V30 here, then the V30 result goes into the V30-to-V23 converter.
            wkV30 = UnityToUnity.V32toV30.CConvertDevice.DataDataToV30(source)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(wkV30)
        End Function
    End Class

End Namespace
