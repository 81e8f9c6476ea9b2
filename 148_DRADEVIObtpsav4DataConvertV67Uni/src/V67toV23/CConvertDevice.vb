' Converts V67 device objects to the V23 model. DeviceToV23 copies the device identity fields
' directly. DataDataToV23 passes the device data through the V30 model, and oAppOption is used
' only in the V67-to-V30 step.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2

Namespace V67toV23
    Public Class CConvertDevice
        ''' <summary>
        ''' Only the six identity fields are copied into a new V23 device; no other V67 device
        ''' property reaches the result.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV67.CDevice) As DataObjectV23.CDevice
            Dim vDevice As New DataObjectV23.CDevice

            vDevice.FWVersion = _Device.FWVersion
            vDevice.HostAddress = _Device.HostAddress
            vDevice.MacAddress = _Device.MacAddress
            vDevice.ModelName = _Device.ModelName
            vDevice.SysName = _Device.SysName
            vDevice.SysObjectId = _Device.SysObjectId

            Return vDevice

        End Function

        Public Shared Function DataDataToV23(ByVal source As DataObjectV67.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData
            Dim v30data As v3.DataObjectV30.Device.CDeviceData
            Dim v23data As DataObjectV23.Device.CDeviceData
            ' The V30 intermediate is built with oAppOption. The V30-to-V23 step takes no options.
            v30data = V67toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            v23data = V30toV23.CConvertDevice.DataDataToV23(v30data)

            Return v23data
        End Function

    End Class
End Namespace
