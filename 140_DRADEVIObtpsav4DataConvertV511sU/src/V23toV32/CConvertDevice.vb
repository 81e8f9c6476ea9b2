' Exposes the v2.3-to-v3.2 device conversion in this namespace by forwarding each call, with its
' argument unchanged, to the same-named class in the v3 DataConvertV32 V23toV32 namespace.
Imports DRADEVIO.bt.psa.v4

Namespace V23toV32
    Public Class CConvertDevice
#Region "attribute"
#End Region

#Region "method"
        Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DeviceToV32(_Device)
        End Function
#End Region

#Region "Function"
        ''' <summary>
        ''' DeviceDataコンバート
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            ' This handles a CDeviceData rather than a whole CDevice and forwards it in the same
            ' way as DeviceToV32.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DataDataToV32(source)
        End Function
#End Region
    End Class
End Namespace
