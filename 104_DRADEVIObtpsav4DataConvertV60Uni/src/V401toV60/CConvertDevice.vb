' Builds the top-level V60 device objects from their V401 counterparts. DevicetoV60 copies the
' device's identity fields into a new V60 device. DataDatatoV60 assembles new V60 device data by
' delegating the address and user-authentication pieces to the Address and UserAuth converters.
Namespace V401toV60
    Public Class CConvertDevice
        Public Shared Function DevicetoV60(ByVal _Device As DataObjectV401.CDevice) As DataObjectV60.CDevice
            Dim _DeviceV60 As New DataObjectV60.CDevice
            With _DeviceV60
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _DeviceV60
        End Function

        Public Shared Function DataDatatoV60(ByVal _DeviceData As DataObjectV401.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV60.Device.CDeviceData
            Dim _DeviceDataV60 As New DataObjectV60.Device.CDeviceData

            'Address
            _DeviceDataV60.Address = New DataObjectV60.Device.CAddress
            ' A V60 Address is always created, even when the source has none. Each of its three
            ' collections is converted only when the source collection is present, otherwise it
            ' keeps what the new object holds.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV60.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV60.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV60.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'User Auth
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has one, so
                ' without it the V60 property stays as the new CDeviceData left it.
                _DeviceDataV60.Authentication = New DataObjectV60.Device.CAuthentication
                ' AuthSetting is converted unconditionally; passing Nothing as dest makes
                ' ConvertItem allocate a fresh V60 setting, and only the return value is kept.
                _DeviceDataV60.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user conversion receives the application options.
                    _DeviceDataV60.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV60.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceDataV60
        End Function

    End Class
End Namespace
