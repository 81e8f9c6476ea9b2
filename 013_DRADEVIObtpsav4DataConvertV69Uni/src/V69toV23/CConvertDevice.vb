' Converts V69 device records to the V23 model in one of two ways. It either copies the basic
' identity fields directly, or chains through V30 to convert the full device data.
Imports T_V69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports T_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports C_V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports T_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V69toV23
    Public Class CConvertDevice
        ''' <summary>
        ''' Only six identity fields are copied. Every other member of the new V23 device keeps the
        ''' value its constructor gives.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As T_V69.CDevice) As T_V23.CDevice
            Dim oDevice As New T_V23.CDevice()
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice
        End Function
        Public Shared Function DataDataToV23(ByVal source As T_V69.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As T_V23.Device.CDeviceData
            ' oAppOption is used only by the V69-to-V30 step. The V30-to-V23 step receives the V30
            ' data alone.
            Dim V30l As T_V30.Device.CDeviceData = V4.DataConvertV69.UnityToUnity.V69toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Return C_V30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V30l)
        End Function

    End Class
End Namespace
