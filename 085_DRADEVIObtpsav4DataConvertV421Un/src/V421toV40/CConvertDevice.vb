Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V421toV40
    ''' <summary>
    ''' V4.2.1 data to V4.0 through the V5.3 hub: V421toV53, then DataConvertV401's V53toV40, with a
    ''' default CAppOption for the hub.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV421.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.CConvertDevice.DeviceToV40(V421toV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV40(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.CConvertDevice.DataDataToV40(V421toV53.CConvertDevice.DataDatatoV53(source, oAppOption, False), oAppOption)
        End Function

    End Class
End Namespace
