' Converts a V40 device and its device data to the V31 model by nesting two calls, so the V32
' object made by the inner call exists only as the outer call's argument. The class keeps no
' state, and the two methods do not depend on each other.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31
    ''' <summary>
    ''' V4.0 data reaches V3.1 through V3.2: this part's V40toV32 step, then the v3 DataConvertV32 V32toV31 step.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV31(ByVal _Device As DataObjectV40.CDevice) As DataObjectV31.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device))
        End Function

        Public Shared Function DataDataToV31(ByVal _DeviceData As DataObjectV40.Device.CDeviceData) As DataObjectV31.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData))
        End Function
    End Class
End Namespace
