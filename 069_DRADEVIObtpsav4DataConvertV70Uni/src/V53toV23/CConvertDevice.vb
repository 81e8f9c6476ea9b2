' Converts a V53 device and its device data to the V23 model. DeviceToV23 copies six identity
' fields onto a new V23 device. DataDataToV23 converts the data to V30 first, using the
' application option, and then from V30 to V23.
Namespace V53toV23
Public Class CConvertDevice

#Region "DevideInfo"
    Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV53.CDevice) As v2.DataObjectV23.CDevice
        ' _Device is not checked, so passing Nothing raises a NullReferenceException at the first
        ' field read.
        Dim oDev As New v2.DataObjectV23.CDevice
        oDev.FWVersion = _Device.FWVersion
        oDev.HostAddress = _Device.HostAddress
        oDev.MacAddress = _Device.MacAddress
        oDev.ModelName = _Device.ModelName
        oDev.SysName = _Device.SysName
        oDev.SysObjectId = _Device.SysObjectId
        Return oDev
    End Function


#End Region

#Region "set data function"

    Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.CDeviceData
        Dim objV30 As v3.DataObjectV30.Device.CDeviceData = Nothing
        objV30 = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(objV30)
    End Function
#End Region
End Class
End Namespace
