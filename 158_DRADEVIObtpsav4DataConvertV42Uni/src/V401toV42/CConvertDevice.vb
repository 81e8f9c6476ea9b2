Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V401toV42
    ''' <summary>
    ''' V4.0.1 data to V4.2 through the V5.3 hub: DataConvertV401's V401toV53, then V53toV42, with a default CAppOption
    ''' for the hub.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV42(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV401.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            Return V53toV42.CConvertDevice.DeviceToV42(Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV42(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return V53toV42.CConvertDevice.DataDataToV42(Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV53.CConvertDevice.DataDatatoV53(source, oAppOption), oAppOption)
        End Function

    End Class
End Namespace
