Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41toV34
    ''' <summary>
    ''' V4.1 data to V34: through the V5.3 hub to V4.0 (V41toV53, V53toV40, with a default
    ''' CAppOption), then the V3.4 converter's V40toV34.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV34(ByVal _Device As V41.CDevice) As Dst.CDevice
            Return Last.CConvertDevice.DeviceToV34(Hub.V53toV40.CConvertDevice.DeviceToV40(Hub.V41toV53.CConvertDevice.DevicetoV53(_Device)))
        End Function

        Public Shared Function DataDataToV34(ByVal source As V41.Device.CDeviceData) As Dst.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return Last.CConvertDevice.DataDataToV34(Hub.V53toV40.CConvertDevice.DataDataToV40(Hub.V41toV53.CConvertDevice.DataDatatoV53(source, oAppOption), oAppOption))
        End Function

    End Class
End Namespace
