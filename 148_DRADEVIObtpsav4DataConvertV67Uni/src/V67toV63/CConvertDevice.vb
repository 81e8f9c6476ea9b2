' Builds V63 device objects from V67 ones. DevicetoV63 copies six identity fields such as host and
' MAC address. DataDatatoV63 assembles the device data by handing the address book and the
' authentication data to their per-type converters, along with the application options and
' monochrome flag those converters need.
Namespace V67toV63
Public Class CConvertDevice
    Public Shared Function DevicetoV63(_Device As DataObjectV67.CDevice) As DataObjectV63.CDevice

        Dim _Device63 As New DataObjectV63.CDevice
        With _Device63
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _Device63

    End Function

    ''' <summary>
    ''' The V63 Address object is always created, even when the source has none, so callers get an
    ''' empty address book rather than Nothing. Each sub-collection is converted only when present.
    ''' Abbreviations go through CreateCollection, which drops NotRegistered send modes, whereas
    ''' groups and program keys keep every entry.
    ''' </summary>
    Public Shared Function DataDatatoV63(_DeviceData As DataObjectV67.Device.CDeviceData, _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV63.Device.CDeviceData
        Dim _DeviceData63 As New DataObjectV63.Device.CDeviceData
        '△△△ アドレス帳はV67から追加 ここから△△△
        _DeviceData63.Address = New DataObjectV63.Device.CAddress

        If _DeviceData.Address IsNot Nothing Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceData63.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceData63.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceData63.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If
        '△△△ アドレス帳はV67から追加 ここまで△△△

        Dim UserConvert As Boolean
        ' Authentication stays Nothing on the result when the source has none. Otherwise
        ' AuthSetting is always converted, while users and tracks are converted only if their
        ' collections exist.
        If _DeviceData.Authentication IsNot Nothing Then
            '認証
            _DeviceData63.Authentication = New DataObjectV63.Device.CAuthentication

            '一括設定時、V67.1からのユーザー選択処理を行うか(TRUE=Calor)
            UserConvert = _AppOption.BulkFunctionConvertUserSelect

            _DeviceData63.Authentication.AuthSetting = V67toV63.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, UserConvert)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _DeviceData63.Authentication.UserCollection = V67toV63.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' IsMonochrome is used only by the track conversion.
                _DeviceData63.Authentication.TrackCollection = V67toV63.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return _DeviceData63

    End Function

    End Class
End Namespace
