Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V30toV511s
    ''' <summary>
    ''' V3.0 to V5.1.1s through part 053's V5.0: V30toV50, then V50toV511s (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DataDataToV511s(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.CConvertDevice.DataDataToV511s(DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(source, oAppOption), oAppOption)
        End Function

    End Class
End Namespace
