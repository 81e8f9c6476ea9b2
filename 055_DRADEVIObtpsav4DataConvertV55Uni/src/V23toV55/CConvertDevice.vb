' Converts a device and its data from v2.3 to v5.5. The device header is copied field by field
' with no intermediate model, while the device data goes through the v3.0 model.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV55

Public Class CConvertDevice

#Region "From v2.3 to v5.5"


    ''' <summary>
    ''' Copies six identifying fields. Any other property of the new v5.5 device keeps its
    ''' constructor default, and a Nothing _Device throws NullReferenceException at the first read.
    ''' </summary>
    Public Shared Function DevicetoV55(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV55.CDevice
        Dim newDevice As New v4.DataObjectV55.CDevice
        newDevice.FWVersion = _Device.FWVersion
        newDevice.HostAddress = _Device.HostAddress
        newDevice.MacAddress = _Device.MacAddress
        newDevice.ModelName = _Device.ModelName
        newDevice.SysName = _Device.SysName
        newDevice.SysObjectId = _Device.SysObjectId
        Return newDevice
    End Function

    Public Shared Function DataDatatoV55(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV55.Device.CDeviceData
        Dim newDest As New v3.DataObjectV30.Device.CDeviceData

        ' newDest ends up holding the v3.0 data returned by DataDataToV30.
        newDest = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        ' oAppOption and IsMonochrome are used only by this V30toV55 stage; the v2.3 to v3.0 step
        ' never receives them.
        Return v4.DataConvertV55.UnityToUnity.V30toV55.CConvertDevice.DataDatatoV55(newDest, oAppOption, IsMonochrome)
    End Function
#End Region

End Class
End Namespace
