' Offers two whole-object V31-to-V32 device conversions, one for the top-level CDevice and one for
' its CDeviceData. Each is forwarded unchanged to UnityToUnity.V31toV32.CConvertDevice, and the
' result is returned as is.
Namespace V31toV32

    Public Class CConvertDevice

        ''' <summary>
        ''' デバイスデータを全てコピー
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV32( _
               ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) _
               As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice

            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.CConvertDevice.DeviceToV32(_Device)

        End Function

        ''' <summary>
        ''' デバイスデータをコピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV32( _
               ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) _
               As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData

            ' Neither method takes a destination, so each V32 object is obtained only from the
            ' return value.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.CConvertDevice.DataDataToV32(source)

        End Function

    End Class

End Namespace
