Option Explicit On
Option Strict On

Namespace V23toV32

    ''' <summary>
    ''' Convert Device
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device
        ''' </summary>
        ''' <param name="_Device">Device before convertion</param>
        ''' <returns>Device after convertion</returns>
        Public Shared Function DeviceToV32(ByVal _Device As psa.v2.DataObjectV23.CDevice) As psa.v3.DataObjectV32.CDevice
            ' The whole device is handed to the v3 library's V23toV32 converter in one call. It
            ' does not take the per-part V3.0 route used by the other classes here.
            Return v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DeviceToV32(_Device)
        End Function

        ''' <summary>
        ''' Convert DeviceData
        ''' </summary>
        ''' <param name="source">Devicedata before convertion</param>
        ''' <returns>Devicedata after convertion</returns>
        Public Shared Function DataDataToV32(ByVal source As psa.v2.DataObjectV23.Device.CDeviceData) As psa.v3.DataObjectV32.Device.CDeviceData
            ' Device data is likewise passed unchanged to the v3 library's converter, and its
            ' result is returned as is.
            Return v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DataDataToV32(source)
        End Function

    End Class
End Namespace
