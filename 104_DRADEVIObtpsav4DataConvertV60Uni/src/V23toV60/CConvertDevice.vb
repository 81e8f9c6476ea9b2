' Converts device identity and device data from v2.3 to v6.0; identity fields are copied directly,
' while device data goes through the v3.0 model first.
Imports DRADEVIO.bt.psa.v2
Namespace V23toV60

    Public Class CConvertDevice
        ''' <summary>
        ''' Copies only the six identity fields; _Device must not be Nothing, since its members are
        ''' read without a check.
        ''' </summary>
        Public Shared Function DevicetoV60(ByVal _Device As v2.DataObjectV23.CDevice) As DataObjectV60.CDevice
            Dim DeviceInfoVar As New DataObjectV60.CDevice
            DeviceInfoVar.FWVersion = _Device.FWVersion
            DeviceInfoVar.HostAddress = _Device.HostAddress
            DeviceInfoVar.MacAddress = _Device.MacAddress
            DeviceInfoVar.ModelName = _Device.ModelName
            DeviceInfoVar.SysName = _Device.SysName
            DeviceInfoVar.SysObjectId = _Device.SysObjectId
            Return DeviceInfoVar
        End Function

        Public Shared Function DataDatatoV60(ByVal source As v2.DataObjectV23.Device.CDeviceData, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData
            Dim oldDataVar As New v3.DataObjectV30.Device.CDeviceData
            Dim newDataVar As DataObjectV60.Device.CDeviceData

            ' The converted v3.0 data replaces the instance created by New above. Both the options
            ' and the monochrome flag are used only in the v3.0 to v6.0 step.
            oldDataVar = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            newDataVar = V30toV60.CConvertDevice.DataDatatoV60(oldDataVar, oAppOption, IsMonochrome)
            Return newDataVar
        End Function

    End Class

End Namespace
