' Converts a whole V401 device, or only its device data, into the DataObjectV23 types by
' forwarding to UnityToUnity.V401toV23.CConvertDevice. Here only DataObjectV11 is aliased, to the
' destination namespace.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V401toV23
    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV401.CDevice) As DataObjectV11.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        ''' <summary>
        ''' Only the device-data part is converted; the result is returned as the forwarded call
        ''' gives it.
        ''' </summary>
        Public Shared Function DataDataToV23(ByVal source As DataObjectV401.Device.CDeviceData) As DataObjectV11.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.CConvertDevice.DataDataToV23(source)
        End Function

    End Class
End Namespace
