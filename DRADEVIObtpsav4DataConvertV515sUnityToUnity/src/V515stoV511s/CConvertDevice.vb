' Converts V5.15s device identity and device data into the V511s model in two steps: V515stoV50
' first rebuilds them as V5.0 objects, and the V50toV511s converter then turns those into V511s.
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V515stoV511s
    ''' <summary>
    ''' V5.15s to V511s through V5.0: V515stoV50, then part 053's V50toV511s (a default CAppOption).
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV511s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.CConvertDevice.DeviceToV511s(V515stoV50.CConvertDevice.DeviceToV50(_Device))
        End Function

        Public Shared Function DataDataToV511s(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData
            ' Each call builds a new CAppOption for the data step, because this method takes no
            ' options from its caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.CConvertDevice.DataDataToV511s(V515stoV50.CConvertDevice.DataDataToV50(source), New AppOption.CAppOption)
        End Function

    End Class
End Namespace
