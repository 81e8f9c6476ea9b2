' Converts V50 device records to V20. DeviceToV20 copies six identifying fields into a new V20
' device object, while DataDataToV20 passes device data through the V50-to-V30, V30-to-V23 and
' V23-to-V20 converters in that order.
Namespace V50toV20
Public Class CConvertDevice

    ''' <param name="_Device">コピー元情報</param>
    Public Shared Function DeviceToV20(ByVal _Device As bt.psa.v4.DataObjectV50.CDevice) As bt.psa.v2.DataObject.CDevice
        ' Only these six fields are carried over; no other V50 device property is copied into the
        ' new object.
        Dim _V20_Device As New bt.psa.v2.DataObject.CDevice()

        _V20_Device.FWVersion = _Device.FWVersion
        _V20_Device.HostAddress = _Device.HostAddress
        _V20_Device.MacAddress = _Device.MacAddress
        _V20_Device.ModelName = _Device.ModelName
        _V20_Device.SysName = _Device.SysName
        _V20_Device.SysObjectId = _Device.SysObjectId

        Return _V20_Device
    End Function

    ''' <param name="source">コピー元情報</param>
    Public Shared Function DataDataToV20(ByVal source As bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v2.DataObject.Device.CDeviceData
        ' oAppOption is used only by the first, V50-to-V30 stage; the later stages receive just
        ' the converted data.
        Dim _V23 As bt.psa.v2.DataObjectV23.Device.CDeviceData = _
            UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption))

        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(_V23)

    End Function

End Class
End Namespace
