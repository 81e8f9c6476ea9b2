' Exposes the V3.2-to-V4.1 device conversions under this namespace. It uses the V3DeviceData and
' V4DeviceData aliases for the two object models and hands each call to
' DataConvertV41.UnityToUnity.V32toV41.CConvertDevice.
Option Explicit On
Imports V3DeviceData = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V4DeviceData = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V32toV41
    ''' <summary>
    ''' <para>CDeviceクラスの変換クラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' <para>デバイスクラス</para>
        ''' </summary>
        ''' <param name="_Device">変換前のデバイスクラス</param>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV41(ByVal _Device As V3DeviceData.CDevice) As V4DeviceData.CDevice

            ' Returns the callee's V4.1 device unchanged.
            Return DataConvertV41.UnityToUnity.V32toV41.CConvertDevice.DeviceToV41(_Device)

        End Function

        ''' <summary>
        ''' Converts the device-data part alone, passing source on and returning the callee's
        ''' result.
        ''' </summary>
        Public Shared Function DataDataToV41( _
                        ByVal source As V3DeviceData.Device.CDeviceData _
                               ) _
        As V4DeviceData.Device.CDeviceData

            Return DataConvertV41.UnityToUnity.V32toV41.CConvertDevice.DataDataToV41(source)


        End Function
    End Class

End Namespace
