Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V401toV40
    ''' <summary>
    ''' V4.01 to V4.0 through the V5.3 hub: V401toV53, then V53toV40, with a default CAppOption.
    ''' The other older versions are reached from V4.0.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As V401.CDevice) As V40.CDevice
            Return Hub.V53toV40.CConvertDevice.DeviceToV40(Hub.V401toV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV40(ByVal source As V401.Device.CDeviceData) As V40.Device.CDeviceData
            Dim oAppOption As New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
            Return Hub.V53toV40.CConvertDevice.DataDataToV40(Hub.V401toV53.CConvertDevice.DataDatatoV53(source, oAppOption), oAppOption)
        End Function

    End Class
End Namespace
