Imports SrcObj = DRADEVIO.bt.psa.v4.DataObjectV345
Imports DstObj = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports ToV30 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V345toV30
    ''' <summary>
    ''' V3.4.5 data to V3.0 through the V5.3 hub and V4.0: V345toV53, V53toV40 (with a default CAppOption and colour functions), then the V4.0 converter's V40toV30.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As SrcObj.CDevice) As DstObj.CDevice
            Return ToV30.CConvertDevice.DeviceToV30(ToV40.CConvertDevice.DeviceToV40(ToV53.CConvertDevice.DevicetoV53(_Device)))
        End Function

        Public Shared Function DataDataToV30(ByVal source As SrcObj.Device.CDeviceData) As DstObj.Device.CDeviceData
            Dim oAppOption As New AppOption.CAppOption
            Return ToV30.CConvertDevice.DataDataToV30(ToV40.CConvertDevice.DataDataToV40(ToV53.CConvertDevice.DataDatatoV53(source, oAppOption, False), oAppOption))
        End Function

    End Class
End Namespace
