' Converts device identity from V23 to V30. DeviceToV30 builds a new V30 CDevice and copies six
' identity fields itself, while DataDataToV30 forwards device data to the same-named converter in
' DataConvertV30.UnityToUnity.V23toV30.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V23toV30
Public Class CConvertDevice

    ''' <summary>Convert设备信息</summary>
    ''' <param name="_Device">源Device</param>
    ''' <returns>目标Device</returns>
    Public Overloads Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

        ' A fresh object is created on each call, and any field not copied below keeps the value a
        ' new V30 CDevice starts with.
        Dim DeviceV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

        ' The fields are copied one by one with no conversion; if _Device is Nothing, this line
        ' throws NullReferenceException.
        DeviceV30.FWVersion = _Device.FWVersion
        DeviceV30.HostAddress = _Device.HostAddress
        DeviceV30.MacAddress = _Device.MacAddress
        DeviceV30.ModelName = _Device.ModelName
        DeviceV30.SysName = _Device.SysName
        DeviceV30.SysObjectId = _Device.SysObjectId

        Return DeviceV30

    End Function

    ''' <summary>获取设备信息</summary>
    ''' <param name="source"></param>
    ''' <returns>The CDeviceData.</returns>
    Public Overloads Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        ' The whole device data object is handled by the delegate, and its result is returned
        ' unchanged.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

    End Function

End Class
End Namespace
