' Builds V612 device objects from V23 ones. Basic device identity is copied field by field, while
' the device data goes through the V23→V30 converter and then the V30→V612 one.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace V23toV612
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six properties are copied, directly and without the V30 hop. Any other
        ''' property of the new V612 CDevice keeps the value its constructor gives it.
        ''' </summary>
        Public Shared Function DevicetoV612(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV612.CDevice
            DevicetoV612 = New v4.DataObjectV612.CDevice

            DevicetoV612.FWVersion = _Device.FWVersion
            DevicetoV612.HostAddress = _Device.HostAddress
            DevicetoV612.MacAddress = _Device.MacAddress
            DevicetoV612.ModelName = _Device.ModelName
            DevicetoV612.SysName = _Device.SysName
            DevicetoV612.SysObjectId = _Device.SysObjectId

        End Function

        Public Shared Function DataDatatoV612 _
                            (ByVal source As v2.DataObjectV23.Device.CDeviceData _
                            , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                            , ByVal IsMonochrome As Boolean _
                            ) As v4.DataObjectV612.Device.CDeviceData

            Dim oV30CDeviceData As New v3.DataObjectV30.Device.CDeviceData
            oV30CDeviceData = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            ' oAppOption and IsMonochrome affect only the V30→V612 step; the V23→V30 step converts
            ' the source alone.
            DataDatatoV612 = v4.DataConvertV612.UnityToUnity.V30toV612.CConvertDevice.DataDatatoV612(oV30CDeviceData, oAppOption, IsMonochrome)

        End Function

    End Class

End Namespace
