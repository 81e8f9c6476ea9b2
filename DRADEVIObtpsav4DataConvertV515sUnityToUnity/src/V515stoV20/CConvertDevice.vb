Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V515stoV20
    ''' <summary>
    ''' V5.15s to V2.0: the device's identity directly, and its data through V5.0 (part 053's V50toV20, a default CAppOption).
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV20.CConvertDevice.DeviceToV20(V515stoV50.CConvertDevice.DeviceToV50(_Device))
        End Function

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV20.CConvertDevice.DataDataToV20(V515stoV50.CConvertDevice.DataDataToV50(source), New AppOption.CAppOption)
        End Function

    End Class
End Namespace
