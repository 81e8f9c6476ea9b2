' Converts a whole V31 device, or only its device data, into the V30 form by forwarding to the
' same-named library methods and returning their results.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30
    Public Class CConvertDevice
        Public Shared Function DeviceToV30(ByVal _Device As bt.psa.v3.DataObjectV31.CDevice) As bt.psa.v3.DataObjectV30.CDevice
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As bt.psa.v3.DataObjectV31.Device.CDeviceData) As bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
