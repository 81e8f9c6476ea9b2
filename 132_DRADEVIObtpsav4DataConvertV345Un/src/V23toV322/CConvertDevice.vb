Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Namespace V23toV322


    ''' <summary>
    ''' Device Converter
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' [Static Method] Converter "Convert ItemProperty Member Object"
        ''' </summary>
        ''' <param name="_Device">ソース</param>
        ''' <returns>デスト</returns>
        Public Shared Function DeviceToV322(ByVal _Device As DataObjectV23.CDevice) As DataObjectV322.CDevice

            ' Whole-device conversion forwards to the DataConvertV322 converter rather than the
            ' V4.0 two-step route used by the item classes in this namespace.
            Return DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DeviceToV322(_Device)

        End Function


        ''' <summary>
        ''' [Static Method] Converter "Convert ItemProperty Member Object"
        ''' </summary>
        ''' <param name="source">ソース V23</param>
        ''' <returns>デスト V322</returns>
        Public Shared Function DataDataToV322(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV322.Device.CDeviceData


            ' Device data forwards to DataConvertV322 in the same way.
            Return DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DataDataToV322(source)

        End Function


    End Class
End Namespace
