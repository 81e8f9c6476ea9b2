Imports SrcObj = DRADEVIO.bt.psa.v4.DataObjectV345
Imports DstObj = DRADEVIO.bt.psa.v4.DataObjectV40
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V345toV40
    ''' <summary>
    ''' V3.4.5 data to V4.0 through the V5.3 hub: V345toV53, then V53toV40, with a default CAppOption and colour (not monochrome) functions.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As SrcObj.CDevice) As DstObj.CDevice
            Return ToV40.CConvertDevice.DeviceToV40(ToV53.CConvertDevice.DevicetoV53(_Device))
        End Function

        Public Shared Function DataDataToV40(ByVal source As SrcObj.Device.CDeviceData) As DstObj.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return ToV40.CConvertDevice.DataDataToV40(ToV53.CConvertDevice.DataDatatoV53(source, oAppOption, False), oAppOption)
        End Function

    End Class
End Namespace
