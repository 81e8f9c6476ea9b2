Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV34
    ''' <summary>
    ''' Entry point for converting a whole V322 device to V34. Both methods forward to
    ''' DataConvertV34's CConvertDevice.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert device.
        ''' </summary>
        ''' <param name="_Device">Source device.</param>
        ''' <returns>Destinaion device if it's converted.</returns>
        Public Shared Function DeviceToV34( _
                ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.CConvertDevice.DeviceToV34(_Device)
        End Function

        ''' <summary>
        ''' Convert the item of Data.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV34( _
                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData _
                ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
            ' Converts only the CDeviceData part, not the whole CDevice.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.CConvertDevice.DataDataToV34(source)
        End Function

    End Class
End Namespace
