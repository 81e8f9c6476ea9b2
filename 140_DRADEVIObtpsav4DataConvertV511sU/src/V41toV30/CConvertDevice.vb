' Serves as the entry point for turning a whole V41 device, or only its device data, into the
' DataObjectV30 types. Both methods forward to UnityToUnity.V41toV30.CConvertDevice and return its
' result.
Namespace V41toV30
    Public Class CConvertDevice

        ''' <returns>V30Device</returns>
        Shared Function DeviceToV30(ByVal _Device As DataObjectV41.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        ''' <returns>V30DeviceData</returns>
        Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV41.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' Use this when only the CDeviceData part is held. It is passed on unchanged, with no
            ' whole CDevice needed.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.CConvertDevice.DataDataToV30(_DeviceData)
        End Function

    End Class
End Namespace
