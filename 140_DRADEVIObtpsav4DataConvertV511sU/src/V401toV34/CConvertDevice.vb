' Entry point for converting a whole V401 device, or only its device data, into the V34 object
' model. Both calls hand the source object to the DataConvertV401 V401toV34 CConvertDevice class
' and return whatever it builds.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Namespace V401toV34
    Public Class CConvertDevice

        Public Shared Function DeviceToV34(ByVal _Device As DataObjectV401.CDevice) As DataObjectV34.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.CConvertDevice.DeviceToV34(_Device)

        End Function

        Public Shared Function DataDataToV34(ByVal _DeviceData As DataObjectV401.Device.CDeviceData) As DataObjectV34.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.CConvertDevice.DataDataToV34(_DeviceData)

        End Function
    End Class
End Namespace
