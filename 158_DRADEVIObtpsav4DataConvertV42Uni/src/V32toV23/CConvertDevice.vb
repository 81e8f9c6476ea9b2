' Passes V32 device and device-data objects straight to the same-named V32-to-V23 converter in the
' v3 DataConvertV32 library, so callers in this namespace get its result unchanged.
Namespace V32toV23
    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DataDataToV23(source)
        End Function

    End Class
End Namespace
