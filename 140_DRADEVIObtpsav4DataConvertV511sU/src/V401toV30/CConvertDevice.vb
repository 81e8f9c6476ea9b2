' Converts a whole V401 device, or only its device data, into the DataObjectV30 types by
' forwarding to UnityToUnity.V401toV30.CConvertDevice. Only DataObjectV11 is aliased here, to the
' v3 destination.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V401toV30
    Public Class CConvertDevice
        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV401.CDevice) As DataObjectV11.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        ''' <summary>
        ''' Only the device-data part is converted; the result is returned as the forwarded call
        ''' gives it.
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV401.Device.CDeviceData) As DataObjectV11.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.CConvertDevice.DataDataToV30(_DeviceData)
        End Function
    End Class

End Namespace
