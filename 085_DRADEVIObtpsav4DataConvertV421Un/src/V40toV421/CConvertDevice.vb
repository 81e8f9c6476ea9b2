Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V40toV421
    ''' <summary>
    ''' V4.0 data to V4.2.1 through the V5.3 hub: DataConvertV401's V40toV53, then V53toV421, with a
    ''' default CAppOption for the hub.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV421(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
            Return V53toV421.CConvertDevice.DeviceToV421(Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV53.CConvertDevice.DeviceToV53(_Device))
        End Function

        Public Shared Function DataDataToV421(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return V53toV421.CConvertDevice.DataDataToV421(Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV53.CConvertDevice.DataDataToV53(source, oAppOption), oAppOption)
        End Function

    End Class
End Namespace
