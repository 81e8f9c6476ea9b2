
' Provides V30-to-V23 conversion of a whole device and of its device data. Each call is relayed
' straight to the v3 UnityToUnity.V30toV23.CConvertDevice, its result is returned unchanged, and
' nothing is stored between calls.
Namespace V30toV23
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV23(ByVal _Device As Global.DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        ''' <summary>
        ''' Converts only the CDeviceData part, not a full CDevice.
        ''' </summary>
        Public Shared Function DataDataToV23(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(_DeviceData)
        End Function

    End Class
End Namespace
