Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V40toV401
    ''' <summary>
    ''' V4.0 to V4.01 through the V5.3 hub: V40toV53, then V53toV401. The hub takes the
    ''' application options; a default CAppOption is handed on, as callers of this direction give none.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV401(ByVal _Device As V40.CDevice) As V401.CDevice
            Return Hub.V53toV401.CConvertDevice.DeviceToV401(Hub.V40toV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV401(ByVal source As V40.Device.CDeviceData) As V401.Device.CDeviceData
            Dim oAppOption As New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
            Return Hub.V53toV401.CConvertDevice.DataDataToV401(Hub.V40toV53.CConvertDevice.DataDatatoV53(source, oAppOption), oAppOption)
        End Function

    End Class
End Namespace
