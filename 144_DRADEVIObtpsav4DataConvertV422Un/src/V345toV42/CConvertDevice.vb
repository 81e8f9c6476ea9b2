Option Strict On

Namespace V345toV42

    ''' <summary>Unity V34 to Unity V42 Conv Device Class</summary>
    ''' <remarks>Unity V34 to Unity V42 Conv　Device Class</remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' Whole device and device data conversion both forward to DataConvertV42, so this
        ''' namespace gives the same V42 result.
        ''' </summary>
        Public Shared Shadows Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.CConvertDevice.DeviceToV42(_Device)
        End Function

        Public Shared Shadows Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.CConvertDevice.DataDataToV42(_DeviceData)
        End Function

    End Class

End Namespace
