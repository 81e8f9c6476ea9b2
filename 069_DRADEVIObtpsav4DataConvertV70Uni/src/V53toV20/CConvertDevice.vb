' Converts a V53 device description and its device data down to the V20 object model. DeviceToV20
' copies six identity fields straight across. DataDataToV20 routes the data through three
' converters in turn: V53 to V30, then V30 to V23, then V23 to V20.
Namespace V53toV20
Public Class CConvertDevice

#Region "DevideInfo"
    Public Shared Function DeviceToV20(ByVal _Device As v4.DataObjectV53.CDevice) As v2.DataObject.CDevice
        Dim oDev As New v2.DataObject.CDevice
        oDev.FWVersion = _Device.FWVersion
        oDev.HostAddress = _Device.HostAddress
        oDev.MacAddress = _Device.MacAddress
        oDev.ModelName = _Device.ModelName
        oDev.SysName = _Device.SysName
        oDev.SysObjectId = _Device.SysObjectId
        Return oDev
    End Function


#End Region

#Region "set data function"

    ''' <summary>
    ''' The innermost call runs first, and oAppOption reaches only the V53-to-V30 step.
    ''' </summary>
    Public Shared Function DataDataToV20(ByVal source As v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v4.DataConvertV70.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV70.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function
#End Region

End Class
End Namespace
