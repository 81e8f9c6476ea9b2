' Both methods return whatever the matching v3.DataConvertV30 V23toV30.CConvertDevice method
' returns for the same argument, converting a V2.3 device or device data to V3.0.
Imports KM = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV30

    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As KOM.CDevice) As KM.CDevice
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As KOM.Device.CDeviceData) As KM.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function

    End Class


End Namespace
