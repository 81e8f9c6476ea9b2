' Copies a V67 device and its data into the V55 model. DeviceToV55 copies six identity fields.
' DataDataToV55 converts the address book through the Address converters and the authentication
' data through the UserAuth converters, skipping any source section or collection that is Nothing.
Namespace V67toV55
    Public Class CConvertDevice
        Public Shared Function DeviceToV55(ByVal _Device As DataObjectV67.CDevice) As DataObjectV55.CDevice
            Dim _retDevice As New DataObjectV55.CDevice
            With _retDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _retDevice
        End Function

        ''' <summary>
        ''' The address book object is always created, while Authentication is set only when the
        ''' source has one; IsMonochrome reaches only the track conversion.
        ''' </summary>
        Public Shared Function DataDataToV55(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData
            Dim _retDeviceData As New DataObjectV55.Device.CDeviceData

            ' ひとまず使うものだけコンバート

            'アドレス帳
            _retDeviceData.Address = New DataObjectV55.Device.CAddress
            ' With no source address book, the result keeps an empty new CAddress, not Nothing.
            If _DeviceData.Address IsNot Nothing Then
                '短縮
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _retDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                '短縮グループ
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _retDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                '個別ダイヤル
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _retDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証
            If _DeviceData.Authentication IsNot Nothing Then
                ' It is created only here, so a source without authentication leaves the result's
                ' Authentication at whatever the new CDeviceData holds.
                _retDeviceData.Authentication = New DataObjectV55.Device.CAuthentication

                'Track利用判定
                Dim IsNeedTrack As Boolean
                ' A True option makes ConvertItem turn a "UserSelect" track type into
                ' "OnWithUserAuthentication", otherwise into "None"; _AppOption must be non-null
                ' here.
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a new V55 setting.
                _retDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                'ユーザー
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The same _AppOption is handed to both the user and the track converters.
                    _retDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'Track
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _retDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return _retDeviceData
        End Function

    End Class
End Namespace
