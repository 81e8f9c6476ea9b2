' Builds V63 device objects from V401 ones. DevicetoV63 copies the device identity fields.
' DataDatatoV63 assembles the device data by calling the Address and UserAuth converters for each
' source part that exists. Source parts that are Nothing are skipped, so the matching V63 parts
' keep whatever the new V63 objects start with.
Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V401toV63.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V401toV63.UserAuth

Namespace V401toV63
Public Class CConvertDevice

    ''' <summary>
    ''' Always returns a new object; only the six identity and network fields are copied.
    ''' </summary>
    Public Shared Function DevicetoV63(ByVal _Device As v4.DataObjectV401.CDevice) As v4.DataObjectV63.CDevice
        Dim _DeviceV63 As New v4.DataObjectV63.CDevice

        _DeviceV63.FWVersion = _Device.FWVersion
        _DeviceV63.HostAddress = _Device.HostAddress
        _DeviceV63.MacAddress = _Device.MacAddress
        _DeviceV63.ModelName = _Device.ModelName
        _DeviceV63.SysName = _Device.SysName
        _DeviceV63.SysObjectId = _Device.SysObjectId

        Return _DeviceV63

    End Function


    Public Shared Function DataDatatoV63( _
        ByVal _DeviceData As v4.DataObjectV401.Device.CDeviceData, _
        ByVal _AppOption As CAppOption) As v4.DataObjectV63.Device.CDeviceData

        Dim _DeviceDataV63 As New v4.DataObjectV63.Device.CDeviceData

        '■Address
        _DeviceDataV63.Address = New v4.DataObjectV63.Device.CAddress
        ' The V63 Address object is created even when the source has no address data, so callers
        ' get a non-Nothing Address either way, with any missing collections left as the new
        ' object holds them.
        If (_DeviceData.Address IsNot Nothing) Then

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _DeviceDataV63.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _DeviceDataV63.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _DeviceDataV63.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            'PC登録は除外。

        End If


        '認証
        If (_DeviceData.Authentication IsNot Nothing) Then

            ' Unlike Address, Authentication is created only when the source has it. AuthSetting
            ' is converted with Nothing as the destination, so the converter allocates a fresh
            ' object.
            _DeviceDataV63.Authentication = New v4.DataObjectV63.Device.CAuthentication()
            _DeviceDataV63.Authentication.AuthSetting = _
                UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' The user conversion is the only one here that receives the application options.
                _DeviceDataV63.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DeviceDataV63.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If


        End If

        Return _DeviceDataV63

    End Function

End Class
End Namespace
