' Converts V66 device records to V20 records. DeviceToV20 copies the identifying fields directly,
' while DataDataToV20 converts full device data through the V30 and V23 models in turn.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V66toV20
    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV66.CDevice) As DataObject.CDevice
            ' Only firmware version, host address, MAC address, model name, system name and system
            ' object id are copied. Every other field of the new V20 device keeps its default
            ' value.
            Dim _Dev As New DataObject.CDevice

            _Dev.FWVersion = _Device.FWVersion
            _Dev.HostAddress = _Device.HostAddress
            _Dev.MacAddress = _Device.MacAddress
            _Dev.ModelName = _Device.ModelName
            _Dev.SysName = _Device.SysName
            _Dev.SysObjectId = _Device.SysObjectId

            Return _Dev
        End Function

        Public Shared Function DataDataToV20(ByVal source As DataObjectV66.Device.CDeviceData, _
                                             ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData

            ' oAppOption is used only by the first step. The V30 to V23 and V23 to V20 steps each
            ' receive just the previous result.
            Dim Data30 As DataObjectV30.Device.CDeviceData = DataConvertV66.UnityToUnity.V66toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Dim Data23 As DataObjectV23.Device.CDeviceData = DataConvertV66.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(Data30)
            DataDataToV20 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(Data23)

        End Function

    End Class
End Namespace
