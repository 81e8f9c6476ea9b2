Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV401
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41toV401
    ''' <summary>
    ''' V4.1 data to V401: through the V5.3 hub to V4.0 (V41toV53, V53toV40, with a default
    ''' CAppOption), then the V4.01 converter's V40toV401.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV401(ByVal _Device As V41.CDevice) As Dst.CDevice
            Return Last.CConvertDevice.DeviceToV401(Hub.V53toV40.CConvertDevice.DeviceToV40(Hub.V41toV53.CConvertDevice.DevicetoV53(_Device)))
        End Function

        Public Shared Function DataDataToV401(ByVal source As V41.Device.CDeviceData) As Dst.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return Last.CConvertDevice.DataDataToV401(Hub.V53toV40.CConvertDevice.DataDataToV40(Hub.V41toV53.CConvertDevice.DataDatatoV53(source, oAppOption), oAppOption))
        End Function

    End Class
End Namespace
