' Converts device data from the V5.0 object model down to V2.0. DeviceToV20 copies the device
' identity fields straight into a new V2.0 object. DataDataToV20 instead chains three converters:
' V5.0 to V3.0, then V3.0 to V2.3, then V2.3 to V2.0. The application option is used only by the
' first stage.
Imports DataObject20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject50 = DRADEVIO.bt.psa.v4.DataObjectV50

Imports DataObject30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Imports DataConvert30 = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Imports DataConvert53 = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30
Imports DataConvert50 = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30


Namespace V50toV20
    Public Class CConvertDevice

        ''' <summary>DeviceデータのV5.0からV2.0への変換</summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObject50.CDevice) As DataObject20.CDevice
            Dim _DestDevice As DataObject20.CDevice

            ' A new V2.0 object is always built, and the source is only read. A Nothing source
            ' throws when its first field is read.
            _DestDevice = New DataObject20.CDevice
            With _DestDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _DestDevice
        End Function

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' The innermost call runs first. Each stage's output feeds the next stage, and the
            ' last stage's result is returned unchanged.
            Return DataConvertV23.CConvertDevice.DataDataToV23(DataConvert30.CConvertDevice.DataDataToV23(DataConvert50.CConvertDevice.DataDataToV30(source, oAppOption)))
        End Function
    End Class
End Namespace
