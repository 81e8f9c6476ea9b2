' Converts V50 device data to the V30 device object by passing the data and application options
' unchanged to the DataConvertV50 UnityToUnity V50toV30 CConvertDevice method and returning its
' result.
Namespace V50toV30
    ''' <summary>
    ''' Forwards to DataConvertV50's class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DataDataToV30(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal _AppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(_DeviceData, _AppOption)
        End Function

    End Class
End Namespace
