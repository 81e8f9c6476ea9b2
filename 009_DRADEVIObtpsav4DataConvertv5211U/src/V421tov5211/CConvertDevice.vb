' Builds V5211 device objects from V421 ones. Identity fields are copied directly, while address
' and authentication data are passed to the per-type converters in the Address and UserAuth
' namespaces. Each converted part is attached only when the matching V421 part is present.
Namespace V421tov5211

Public Class CConvertDevice

    ''' <summary>
    ''' Copies the six identity fields (firmware version, host and MAC address, model, system name
    ''' and object id) into a new V5211 device; no other field is set here.
    ''' </summary>
    Public Shared Function Devicetov5211(ByVal _Device As DataObjectV421.CDevice) As DataObjectV5211.CDevice

        Dim _Device5211 As New DataObjectV5211.CDevice

        _Device5211.FWVersion = _Device.FWVersion
        _Device5211.HostAddress = _Device.HostAddress
        _Device5211.MacAddress = _Device.MacAddress
        _Device5211.ModelName = _Device.ModelName
        _Device5211.SysName = _Device.SysName
        _Device5211.SysObjectId = _Device.SysObjectId

        Return _Device5211
    End Function

    Public Shared Function DataDatatov5211(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.CDeviceData

        Dim _DeviceData5211 As New DataObjectV5211.Device.CDeviceData

        ' The address container is always created, even when the V421 data has none, but each of
        ' its three collections is converted only when the source collection exists.
        _DeviceData5211.Address = New DataObjectV5211.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceData5211.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceData5211.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceData5211.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Authentication is created only when the source has one. AuthSetting is then always
        ' converted, with Nothing as destination so that ConvertItem allocates it. The user list
        ' also receives the app option, and the track list receives the monochrome flag.
        If _DeviceData.Authentication IsNot Nothing Then
            _DeviceData5211.Authentication = New DataObjectV5211.Device.CAuthentication
            With _DeviceData5211.Authentication
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceData5211.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceData5211.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If
        Return _DeviceData5211
    End Function

End Class
End Namespace
