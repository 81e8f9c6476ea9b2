Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V32toV23
Public Class CConvertDevice

    ''' <summary>
    ''' Both methods only delegate to the V32 library's own V32-&gt;V23 converter, so any behaviour
    ''' change belongs there.
    ''' </summary>
    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV32.CDevice) As DataObjectV23.CDevice

        Return DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DeviceToV23(_Device)

    End Function

    ''' <summary>
    ''' Convert Device Data Information to Data Information of Data Based Environment
    ''' </summary>
    ''' <param name="source">Device Data Information</param>
    ''' <returns>Data</returns>
    Public Shared Function DataDataToV23(ByVal source As DataObjectV32.Device.CDeviceData) As DataObjectV23.Device.CDeviceData

        Return DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DataDataToV23(source)

    End Function

End Class
End Namespace
