' Converts a whole V322 device object, or only its device data, to the V41 form by handing the
' source to the same-named methods of DataConvertV41.UnityToUnity.V322toV41.CConvertDevice and
' returning their result.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Namespace V322toV41
    Public Class CConvertDevice
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     DeviceToV41
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>CDevice</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function DeviceToV41(ByVal _Device As DataObjectV322.CDevice) As DataObjectV41.CDevice

            ' The device is taken ByVal with no destination, so the V41 device returned is built
            ' entirely by the delegated DeviceToV41.
            Return DataConvertV41.UnityToUnity.V322toV41.CConvertDevice.DeviceToV41(_Device)

        End Function

        ''' <summary>
        '''     DataDataToV41
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>CDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV41(ByVal source As DataObjectV322.Device.CDeviceData) As DataObjectV41.Device.CDeviceData

            Return DataConvertV41.UnityToUnity.V322toV41.CConvertDevice.DataDataToV41(source)

        End Function
    End Class
End Namespace
