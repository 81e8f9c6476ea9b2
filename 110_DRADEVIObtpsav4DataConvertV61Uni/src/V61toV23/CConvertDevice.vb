' Builds V23 device objects from V61 ones. DeviceToV23 copies the device's identity fields
' directly, while DataDataToV23 converts the full device data in two steps through V30.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3

Namespace V61toV23
    Public Class CConvertDevice


        ''' <summary>
        ''' Only the six identity fields shown are carried over. _Device is dereferenced without a
        ''' check, so it must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV61.CDevice) As DataObjectV23.CDevice
            'convert value
            Dim oObjectDeviceV23 As New DataObjectV23.CDevice
            oObjectDeviceV23.FWVersion = _Device.FWVersion
            oObjectDeviceV23.HostAddress = _Device.HostAddress
            oObjectDeviceV23.MacAddress = _Device.MacAddress
            oObjectDeviceV23.ModelName = _Device.ModelName
            oObjectDeviceV23.SysName = _Device.SysName
            oObjectDeviceV23.SysObjectId = _Device.SysObjectId

            Return oObjectDeviceV23
        End Function

        ''' <summary>
        ''' The app option is used only by the V61→V30 step; the V30→V23 step takes just the
        ''' intermediate data.
        ''' </summary>
        Public Shared Function DataDataToV23(ByVal source As DataObjectV61.Device.CDeviceData, oAppOption As CAppOption) As DataObjectV23.Device.CDeviceData
            Dim oDeviceSupper As DataObjectV30.Device.CDeviceData = UnityToUnity.V61toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Dim oDeviceV23 = DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(oDeviceSupper)

            Return oDeviceV23
        End Function
    End Class

End Namespace
