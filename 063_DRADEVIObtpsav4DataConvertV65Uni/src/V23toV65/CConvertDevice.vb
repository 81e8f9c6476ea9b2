' Converts a V23 device and its data to V65. The device identity is copied field by field, and the
' device data is converted through V30 using the older library.
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V23toV65
Public Class CConvertDevice

    ''' <summary>
    ''' Assigning to the function name sets the return value. Only these six identity fields are
    ''' copied, and the other members keep the values a new V65 CDevice starts with.
    ''' </summary>
    Shared Function DevicetoV65(ByVal _Device As psa.v2.DataObjectV23.CDevice) As psa.v4.DataObjectV65.CDevice

        DevicetoV65 = New psa.v4.DataObjectV65.CDevice
        DevicetoV65.FWVersion = _Device.FWVersion
        DevicetoV65.HostAddress = _Device.HostAddress
        DevicetoV65.MacAddress = _Device.MacAddress
        DevicetoV65.ModelName = _Device.ModelName
        DevicetoV65.SysName = _Device.SysName
        DevicetoV65.SysObjectId = _Device.SysObjectId

    End Function

    ''' <summary>
    ''' The V30 result from the first step replaces Dest30. oAppOption and IsMonochrome are used
    ''' only by the V30toV65 step.
    ''' </summary>
    Shared Function DataDatatoV65(ByVal source As psa.v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV65.Device.CDeviceData

        Dim Dest30 As New psa.v3.DataObjectV30.Device.CDeviceData
        Dest30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        Return V30toV65.CConvertDevice.DataDatatoV65(Dest30, oAppOption, IsMonochrome)

    End Function

End Class
End Namespace
