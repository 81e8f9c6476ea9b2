' Converts a whole V31 device, or only its device data, to the V30 model by calling the same-named
' methods of the v3 V31toV30 CConvertDevice.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V31toV30
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As V3.DataObjectV31.CDevice) As V3.DataObjectV30.CDevice

            Return V3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As V3.DataObjectV31.Device.CDeviceData) As V3.DataObjectV30.Device.CDeviceData

            Return V3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)

        End Function

    End Class
End Namespace
