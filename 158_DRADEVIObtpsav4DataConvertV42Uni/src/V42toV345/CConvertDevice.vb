Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V42toV345
    ''' <summary>
    ''' V4.2 data to V3.4.5 through the V5.3 hub: V42toV53, then DataConvertV41's V53toV345,
    ''' with a default CAppOption for the hub.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV345(ByVal _Device As V42.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V53toV345.CConvertDevice.DeviceToV345(V42toV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV345(ByVal source As V42.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V53toV345.CConvertDevice.DataDataToV345(V42toV53.CConvertDevice.DataDatatoV53(source, oAppOption, False), oAppOption)
        End Function

    End Class
End Namespace
