' Downgrades V50 device records to V20. The device identity is copied field by field, and the
' device data is passed through the V50 to V30, V30 to V23 and V23 to V20 converters in turn.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V50toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV50.CDevice) As DataObject.CDevice
            ' Only the six identity fields below are copied into a new V20 device; _Device must
            ' not be Nothing.
            Dim retDevice As New DataObject.CDevice()
            retDevice.FWVersion = _Device.FWVersion
            retDevice.HostAddress = _Device.HostAddress
            retDevice.MacAddress = _Device.MacAddress
            retDevice.ModelName = _Device.ModelName
            retDevice.SysName = _Device.SysName
            retDevice.SysObjectId = _Device.SysObjectId
            Return retDevice
        End Function

        Public Shared Function DataDataToV20(ByVal source As DataObjectV50.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData
            ' oAppOption is used only by the first step; each later step takes just the previous
            ' step's result.
            Dim tmpV30 As DataObjectV30.Device.CDeviceData = DataConvertV612.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Dim tmpV23 As DataObjectV23.Device.CDeviceData = DataConvertV612.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(tmpV30)
            Dim retDevice As DataObject.Device.CDeviceData = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(tmpV23)

            Return retDevice
        End Function
    End Class
End Namespace
