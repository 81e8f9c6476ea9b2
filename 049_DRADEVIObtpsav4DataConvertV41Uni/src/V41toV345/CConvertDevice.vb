' Converts a V4.1 device or its device data to V3.4.5 in two steps, V4.1 to V5.3 and then V5.3 to
' V3.4.5, without passing through V4.0. For device data, one default CAppOption is created per
' call and the same instance is given to both steps.
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41toV345
    ''' <summary>
    ''' V4.1 data to V3.4.5 through the V5.3 hub: V41toV53, then V53toV345, with a default CAppOption.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV345(ByVal _Device As V41.CDevice) As V345.CDevice
            Return Hub.V53toV345.CConvertDevice.DeviceToV345(Hub.V41toV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV345(ByVal source As V41.Device.CDeviceData) As V345.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return Hub.V53toV345.CConvertDevice.DataDataToV345(Hub.V41toV53.CConvertDevice.DataDatatoV53(source, oAppOption), oAppOption)
        End Function

    End Class
End Namespace
