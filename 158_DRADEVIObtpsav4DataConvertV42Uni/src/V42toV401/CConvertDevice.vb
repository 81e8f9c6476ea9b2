Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V42toV401
    ''' <summary>
    ''' V4.2 data to V4.0.1 through the V5.3 hub: V42toV53, then DataConvertV401's V53toV401,
    ''' with a default CAppOption for the hub.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV401(ByVal _Device As V42.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401.CConvertDevice.DeviceToV401(V42toV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV401(ByVal source As V42.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401.CConvertDevice.DataDataToV401(V42toV53.CConvertDevice.DataDatatoV53(source, oAppOption, False), oAppOption)
        End Function

    End Class
End Namespace
