' Produces V20 device objects from V421 ones. Device identity is copied field by field, while
' device data goes through the V30 and V23 converters before the final V23toV20 step.
Namespace V421toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' Only these six identity fields are copied, and every other member of the new V20
            ' CDevice keeps its constructor value. A Nothing _Device throws NullReferenceException
            ' on the first read.
            Dim dest As DRADEVIO.bt.psa.v2.DataObject.CDevice = New DRADEVIO.bt.psa.v2.DataObject.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId

            Return dest
        End Function

        Public Shared Function DataDataToV20(ByVal source As bt.psa.v4.DataObjectV421.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V421toV30.CConvertDevice.DataDataToV30(source))

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(ConvV23)
        End Function
    End Class
End Namespace
