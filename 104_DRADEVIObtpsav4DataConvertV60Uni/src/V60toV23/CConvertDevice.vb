' Converts a V60 device and its device data to the V23 model. DeviceToV23 copies identifying
' fields directly, while DataDataToV23 goes through the V30 model using the V60 to V30 and V30 to
' V23 converters.
Namespace V60toV23
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the firmware version, host address, MAC address, model name, system name and system
        ''' object ID are carried over. Every other V23 field keeps whatever the constructor gives
        ''' it.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Dim _Target As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

            _Target = New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

            _Target.FWVersion = _Device.FWVersion
            _Target.HostAddress = _Device.HostAddress
            _Target.MacAddress = _Device.MacAddress
            _Target.ModelName = _Device.ModelName
            _Target.SysName = _Device.SysName
            _Target.SysObjectId = _Device.SysObjectId

            Return _Target
        End Function
        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Dim builderV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' oAppOption is used only by the V60 to V30 step; the V30 to V23 step takes just the
            ' intermediate data.
            builderV30 = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(builderV30)

        End Function

    End Class
End Namespace
