' Converts a whole V31 device, or only its device data, to V30. Both methods return the result of
' the same-named method in the V31 library's V31toV30 CConvertDevice unchanged, with no local
' processing.
Namespace V31toV30
Public Class CConvertDevice

#Region "Function"
    ''' <summary>
    ''' 変換処理を行います
    ''' </summary>
    ''' <param name="_Device">変換元情報</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        ' Any handling of a Nothing device is left entirely to the library method.
        Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
    End Function

    ''' <summary>
    ''' 変換処理を行います
    ''' </summary>
    ''' <param name="source">変換元情報</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)

    End Function

#End Region

End Class
End Namespace
