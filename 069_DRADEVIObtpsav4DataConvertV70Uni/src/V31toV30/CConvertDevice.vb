' Forwards the version 3.1 to 3.0 device and device-data conversions to DataConvertV31's V31toV30
' CConvertDevice and passes its results back unchanged.
#Region " CConvertDevice "

Namespace V31toV30
    Public Class CConvertDevice

#Region " Convert Data "

        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            ' No mapping is done locally, so the device result is entirely what DataConvertV31
            ' copies.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)

        End Function

        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' Device data is forwarded in the same way.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)

        End Function

#End Region

    End Class
End Namespace

#End Region
