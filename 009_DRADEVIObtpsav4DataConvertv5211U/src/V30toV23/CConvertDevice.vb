' Exposes V30-to-V23 conversion of a whole device and of its device data by passing each argument
' unchanged to the same-named method of the V30toV23 converter in DataConvertV30 and returning its
' result; no state or null handling is added.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV23
    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV30.CDevice) As DataObjectV23.CDevice
            Return DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(_Device)
        End Function
        Public Shared Function DataDataToV23(ByVal source As DataObjectV30.Device.CDeviceData) As DataObjectV23.Device.CDeviceData
            Return DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(source)
        End Function
    End Class
End Namespace
