' Forwards V30-to-V20 device conversion directly to the v3 library's V30toV20 converter, with no
' V23 intermediate step.
Imports V30ConvertV20 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Namespace V30toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As V30.CDevice) As V20.CDevice
            Return V30ConvertV20.CConvertDevice.DeviceToV20(_Device)
        End Function
        ''' <summary>
        ''' Converts only the device data part, again by a single direct call.
        ''' </summary>
        Public Shared Function DataDataToV20(ByVal source As V30.Device.CDeviceData) As V20.Device.CDeviceData
            Return V30ConvertV20.CConvertDevice.DataDataToV20(source)
        End Function
    End Class
End Namespace
