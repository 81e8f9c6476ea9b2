' Builds V71 device objects. DevicetoV71 copies six identity fields of a device into a fresh
' instance. DataDatatoV71 assembles V71 device data by handing the address-book and authentication
' parts to their own V62-to-V71 converters, passing on the application options and monochrome flag
' that those converters take.
Imports DRADEVIO.bt.psa.v4

Namespace V62toV71
Public Class CConvertDevice

    ''' <summary>
    ''' The input is already a V71 device. Only the six fields below are carried into the new
    ''' object, and everything else keeps the defaults of a new CDevice.
    ''' </summary>
    Public Shared Function DevicetoV71(ByVal _Device As DataObjectV71.CDevice) As DataObjectV71.CDevice
        Dim _ConvertDevice As New DataObjectV71.CDevice

        _ConvertDevice.FWVersion = _Device.FWVersion
        _ConvertDevice.HostAddress = _Device.HostAddress
        _ConvertDevice.MacAddress = _Device.MacAddress
        _ConvertDevice.ModelName = _Device.ModelName
        _ConvertDevice.SysName = _Device.SysName
        _ConvertDevice.SysObjectId = _Device.SysObjectId
        Return _ConvertDevice

    End Function

    Public Shared Function DataDatatoV71(ByVal _DeviceData As DataObjectV62.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.CDeviceData
        Dim device As New DataObjectV71.Device.CDeviceData
        ' Address is always created, even when the source has none. Each collection is converted
        ' only when the source holds it; otherwise the new object's default stays.
        device.Address = New DataObjectV71.Device.CAddress()
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                device.Address.AbbrCollection = DataConvertV71.UnityToUnity.V62toV71.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                device.Address.GroupAbbrCollection = DataConvertV71.UnityToUnity.V62toV71.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                device.Address.ProgramKeyCollection = DataConvertV71.UnityToUnity.V62toV71.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If
        ' Unlike Address, Authentication stays unset when the source lacks it.
        If _DeviceData.Authentication IsNot Nothing Then
            Dim IsBulkConvertUserSelect As Boolean
            Dim UserAuthItem As DataObjectV71.Device.UserAuth.CAuthSetting = Nothing

            device.Authentication = New DataObjectV71.Device.CAuthentication

            ' This option becomes the IsNeedTrack argument, which decides how a "UserSelect" track
            ' type is resolved. UserAuthItem is Nothing, so ConvertItem creates the V71 setting.
            IsBulkConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect
            device.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, UserAuthItem, IsBulkConvertUserSelect)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                device.Authentication.UserCollection = DataConvertV71.UnityToUnity.V62toV71.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                device.Authentication.TrackCollection = DataConvertV71.UnityToUnity.V62toV71.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If
        Return device
    End Function

End Class
End Namespace
