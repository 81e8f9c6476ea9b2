' Converts a whole 3.0 device data object to 5.0 in one call to DataConvertV50. The application
' options are forwarded unchanged as the second argument.
Namespace V30toV50
    ''' <summary>
    ''' Forwards to DataConvertV50's class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DataDataToV50(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(source, oAppOption)
        End Function

    End Class
End Namespace
