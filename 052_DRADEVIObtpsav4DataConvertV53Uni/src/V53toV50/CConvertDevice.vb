' Turns a V53 device and its device data into V50 objects. DeviceToV50 copies the device's
' identifying fields into a new V50 device. DataDataToV50 assembles a new V50 data object. The
' address-book collections go through the Address converters, and the authentication setting,
' users and tracks go through the UserAuth converters. The app options and the monochrome flag are
' passed along to shape that mapping. Both methods are Shared and create new results on every
' call.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV50
Public Class CConvertDevice

    Public Shared Function DeviceToV50(ByVal _Device As V53.CDevice) As V50.CDevice
        ' Six fields are carried over: firmware version, host address, MAC address, model name,
        ' system name and system object id.
        Dim ret As New V50.CDevice
        With ret
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return ret
    End Function

    Public Shared Function DataDataToV50(ByVal _DeviceData As V53.Device.CDeviceData, ByVal _AppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V50.Device.CDeviceData
        Dim Ret As New V50.Device.CDeviceData
        'Address
        Ret.Address = New V50.Device.CAddress
        ' Address is always created in the result, even when the source has none, which yields an
        ' empty CAddress; each of the three collections is converted only if it is not Nothing.
        If Not _DeviceData.Address Is Nothing Then
            'Address / Abbr
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                Ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'Address / Group Abbr
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                Ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'Address / Program Key
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                Ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        'Authentication
        If Not _DeviceData.Authentication Is Nothing Then
            ' Authentication is created only when the source has one, so for a source without it
            ' the result's Authentication remains Nothing.
            Ret.Authentication = New V50.Device.CAuthentication
            'AuthSetting
            Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem build a fresh setting; AuthSetting is read
            ' without a presence check, so it must exist.
            Ret.Authentication.AuthSetting = V53toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
            'UserCollection
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                Ret.Authentication.UserCollection = V53toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            'TrackCollection
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                Ret.Authentication.TrackCollection = V53toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If
        Return Ret
    End Function


End Class
End Namespace
