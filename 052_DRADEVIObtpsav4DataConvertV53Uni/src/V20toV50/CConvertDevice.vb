' Moves version 2 devices and their data to version 5. The device header is copied field by field.
' The device data runs through the version 2.3 and version 3 converters before the version 5.3
' library's V30toV50 step, which also takes the application options.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.ObjectDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV50


Namespace V20toV50

    Public Class CConvertDevice
        ''' <summary>
        ''' Copies only firmware version, host address, MAC address, model name and system name. A
        ''' Nothing device raises a NullReferenceException on the first read.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV50.CDevice
            Dim objDestDevice As v4.DataObjectV50.CDevice = New v4.DataObjectV50.CDevice()

            objDestDevice.FWVersion = _Device.FWVersion
            objDestDevice.HostAddress = _Device.HostAddress
            objDestDevice.MacAddress = _Device.MacAddress
            objDestDevice.ModelName = _Device.ModelName
            objDestDevice.SysName = _Device.SysName

            Return objDestDevice
        End Function

        Public Shared Function DataDataToV50(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.CDeviceData
            Dim objV30Data As v3.DataObjectV30.Device.CDeviceData = New v3.DataObjectV30.Device.CDeviceData()

            ' The inner call must finish first, because the V23toV30 step only accepts version 2.3
            ' data.
            objV30Data = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            Return v4.DataConvertV53.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(objV30Data, oAppOption)
        End Function

    End Class

End Namespace
