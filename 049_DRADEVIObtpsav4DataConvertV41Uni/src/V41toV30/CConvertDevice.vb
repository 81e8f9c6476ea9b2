Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41toV30
    ''' <summary>
    ''' V4.1 data to V3.0 through the V5.3 hub and V4.0: V41toV53, V53toV40, then the V4.0
    ''' converter's V40toV30, with a default CAppOption for the hub.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As V41.CDevice) As V30.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DeviceToV30(Hub.V53toV40.CConvertDevice.DeviceToV40(Hub.V41toV53.CConvertDevice.DevicetoV53(_Device)))
        End Function

        Public Shared Function DataDataToV30(ByVal source As V41.Device.CDeviceData) As V30.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DataDataToV30(Hub.V53toV40.CConvertDevice.DataDataToV40(Hub.V41toV53.CConvertDevice.DataDatatoV53(source, oAppOption), oAppOption))
        End Function

    End Class
End Namespace
