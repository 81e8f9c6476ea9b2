' Builds V69 device objects for the data conversion. DevicetoV69 copies six identifying properties
' into a new device, while DataDatatoV69 assembles device data by passing the address collections
' to the Address converters and the authentication parts to the UserAuth converters. Only source
' parts that are not Nothing are converted; the rest keep whatever the new V69 objects hold.
Namespace V61toV69
    Public Class CConvertDevice
        ''' <summary>
        ''' Returns a fresh instance rather than the argument, so later changes to the result do not
        ''' touch the caller's device object.
        ''' </summary>
        Public Shared Function DevicetoV69(ByVal _Device As DataObjectV69.CDevice) _
            As DataObjectV69.CDevice
            Dim _DeviceV69 As New DataObjectV69.CDevice

            _DeviceV69.FWVersion = _Device.FWVersion
            _DeviceV69.HostAddress = _Device.HostAddress
            _DeviceV69.MacAddress = _Device.MacAddress
            _DeviceV69.ModelName = _Device.ModelName
            _DeviceV69.SysName = _Device.SysName
            _DeviceV69.SysObjectId = _Device.SysObjectId

            Return _DeviceV69
        End Function

        Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV61.Device.CDeviceData, _
                                                                  ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                                  ByVal IsMonochrome As Boolean) _
         As DataObjectV69.Device.CDeviceData
            Dim _DeviceDataV69 As New DataObjectV69.Device.CDeviceData
            'Address
            _DeviceDataV69.Address = New DataObjectV69.Device.CAddress
            ' The V69 Address object is created even when the source has none; each of its three
            ' collections is converted only when the matching source collection is not Nothing.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _DeviceDataV69.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _DeviceDataV69.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _DeviceDataV69.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            'Authentication
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is created only when the source has it; otherwise the result
                ' keeps whatever the new CDeviceData holds.
                _DeviceDataV69.Authentication = New DataObjectV69.Device.CAuthentication
                ' This option decides how a V61 track type of "UserSelect" is resolved inside
                ' CAuthSetting.ConvertItem; _AppOption is read only in this branch, but here it
                ' must not be Nothing.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem build a new V69 setting; AuthSetting
                ' itself is not checked for Nothing.
                _DeviceDataV69.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    _DeviceDataV69.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _DeviceDataV69.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _DeviceDataV69
        End Function
    End Class
End Namespace
