
Namespace V30toV23
    ''' <summary>
    ''' Forwards both device entries to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(source)
        End Function
    End Class
End Namespace
