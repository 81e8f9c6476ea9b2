' Offers whole-device V23-to-V32 conversion in this namespace by forwarding each call unchanged to
' the UnityToUnity V23toV32 CConvertDevice class, which does all the work.
Namespace V23toV32

    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice

            ' The full name is needed because the short name V23toV32.CConvertDevice would resolve
            ' to this class and call itself.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DeviceToV32(_Device)

        End Function

        ''' <summary>
        ''' Convert CDeviceData object from V23 to V32
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DataDataToV32(source)
        End Function

    End Class

End Namespace
