' Converts V5.15s device identity and device data into V5.0 in two steps: it copies them into the
' V5.12s model first, then passes that result to the V512stoV50 converter. No CAppOption is used
' at this stage.
Namespace V515stoV50
    ''' <summary>
    ''' V5.15s to V5.0 through V5.12s: V515stoV512s, then part 053's V512stoV50.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            ' DeviceToV512s reads properties without checking for Nothing, so a Nothing device
            ' throws NullReferenceException here.
            Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.CConvertDevice.DeviceToV50(V515stoV512s.CConvertDevice.DeviceToV512s(_Device))
        End Function

        Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.CConvertDevice.DataDataToV50(V515stoV512s.CConvertDevice.DataDataToV512s(source))
        End Function

    End Class
End Namespace
