' Offers v3.1 to v3.0 conversion of a whole device and of its device data under this library's
' V31toV30 namespace. Both methods forward their argument to the same-named methods of the v3.1
' conversion library and return that result unchanged.
Namespace V31toV30
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceクラスデータをV31→V30に変換します
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        ''' <summary>
        ''' CDeviceDataクラスデータをV31→V30に変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' DataDataToV30 takes a CDeviceData rather than a CDevice and converts only that data
            ' part.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)
        End Function

    End Class
End Namespace
