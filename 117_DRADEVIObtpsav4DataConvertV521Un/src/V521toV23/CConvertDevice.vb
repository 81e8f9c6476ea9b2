' Converts device data from V521 to V23. The device identity is copied directly, while the full
' device data goes through a V30 intermediate.
Namespace V521toV23
    Public Class CConvertDevice

        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV521.CDevice) As v2.DataObjectV23.CDevice
            ' Only the six identity fields below are copied, and every other member keeps the new
            ' object's initial value; a Nothing _Device raises NullReferenceException.
            Dim dest As New v2.DataObjectV23.CDevice()

            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId

            Return dest
        End Function

        Public Shared Function DataDataToV23(ByVal source As DataObjectV521.Device.CDeviceData _
                                             , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.CDeviceData

            ' oAppOption affects only this first stage, and the V30toV23 step receives just the
            ' V30 data.
            Dim wDataV30 As v3.DataObjectV30.Device.CDeviceData = V521toV30.CConvertDevice.DataDataToV30(source, oAppOption)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(wDataV30))
        End Function

    End Class
End Namespace
