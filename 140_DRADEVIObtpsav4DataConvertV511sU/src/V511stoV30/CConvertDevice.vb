Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V511stoV30
    ''' <summary>
    ''' V5.1.1s to V3.0 through part 053's V5.0: V511stoV50, then V50toV30 (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.CConvertDevice.DataDataToV50(source), New AppOption.CAppOption)
        End Function

    End Class
End Namespace
