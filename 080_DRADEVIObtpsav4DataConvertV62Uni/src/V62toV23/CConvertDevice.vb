' Turns V62 device objects into V23 ones. The device identity is copied field by field here, while
' device data goes through V30 via the existing converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
'BHUnity00179 2012.04.03 add start
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.PartsList
'BHUnity00179 2012.04.03 add end

Namespace V62toV23
    Public Class CConvertDevice
        ''' <summary>
        ''' V62→V23変換
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV62.CDevice) As v2.DataObjectV23.CDevice
            ' Six identity fields are copied straight across with no V30 step. Nothing else of
            ' _Device is carried over, and _Device must not be Nothing.
            Dim destDevice As New v2.DataObjectV23.CDevice
            destDevice.FWVersion = _Device.FWVersion
            destDevice.HostAddress = _Device.HostAddress
            destDevice.MacAddress = _Device.MacAddress
            destDevice.ModelName = _Device.ModelName
            destDevice.SysName = _Device.SysName
            destDevice.SysObjectId = _Device.SysObjectId

            Return destDevice
        End Function
        Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV62.Device.CDeviceData, ByVal oAppOption As CAppOption) As v2.DataObjectV23.Device.CDeviceData
            ' oAppOption is used only by the V62→V30 step; the V30→V23 step works from the
            ' intermediate data alone.
            Dim v30source As v3.DataObjectV30.Device.CDeviceData = DataConvertV62.UnityToUnity.V62toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30source)
        End Function
    End Class
End Namespace
