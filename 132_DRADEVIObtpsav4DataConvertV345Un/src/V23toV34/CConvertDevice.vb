' Converts a whole device and its device data from v2.3 to v3.4 by delegating to DataConvertV34's
' V23toV34 CConvertDevice, with no v3.0 intermediate step.
Namespace V23toV34
    Public Class CConvertDevice

        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DeviceToV34(_Device)

        End Function

        Public Shared Function DataDataToV34(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV34.CConvertDevice.DataDataToV34(source)
        End Function

    End Class
End Namespace
