' Converts V50 device objects to their v2 versions. DeviceToV20 copies the six device
' identification fields into a new v2 device. DataDataToV20 converts device data by passing it
' through the V50 to V30, V30 to V23 and V23 to V20 converters in turn, and the application option
' is used only by the first stage.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.Device

Namespace V50toV20
Public Class CConvertDevice

    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
        Dim NewDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice
        With NewDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return NewDevice
    End Function

#Region " DeviceDataをVer2.0へ変換する "

    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23( _
                    DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23( _
                    DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))

    End Function

#End Region

End Class
End Namespace
