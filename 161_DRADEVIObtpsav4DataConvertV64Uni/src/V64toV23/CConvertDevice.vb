' Converts device identity and device data from V64 to V23. DeviceToV23 copies six identifying
' fields straight into a new V23 device. DataDataToV23 goes through V30 first, and only its
' V64-to-V30 step receives the application options.
Imports DRADEVIO.BT.PSA.v4.DataObjectV64

Namespace V64toV23
Public Class CConvertDevice

    ''' <summary>
    ''' CDeviceクラスの変換
    ''' </summary>
    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV64.CDevice) As v2.DataObjectV23.CDevice
        ' _Device is read without a check. V23 fields not set below keep whatever a new CDevice
        ' holds.
        Dim dest As New v2.DataObjectV23.CDevice
        dest.FWVersion = _Device.FWVersion
        dest.HostAddress = _Device.HostAddress
        dest.MacAddress = _Device.MacAddress
        dest.ModelName = _Device.ModelName
        dest.SysName = _Device.SysName
        dest.SysObjectId = _Device.SysObjectId
        Return (dest)
    End Function
    Public Shared Function DataDataToV23(ByVal source As DataObjectV64.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.CDeviceData
        Dim v30Source As v3.DataObjectV30.Device.CDeviceData
        v30Source = DataConvertV64.UnityToUnity.V64toV30.CConvertDevice.DataDataToV30(source, oAppOption)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30Source)
    End Function
End Class
End Namespace
