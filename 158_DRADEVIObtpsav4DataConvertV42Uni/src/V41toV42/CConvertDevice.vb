Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41toV42
    ''' <summary>
    ''' V4.1 data to V4.2 through the V5.3 hub: DataConvertV41's V41toV53, then V53toV42, with a default CAppOption
    ''' for the hub.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV42(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            Return V53toV42.CConvertDevice.DeviceToV42(Global.DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV42(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return V53toV42.CConvertDevice.DataDataToV42(Global.DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.CConvertDevice.DataDatatoV53(source, oAppOption), oAppOption)
        End Function

    End Class
End Namespace
