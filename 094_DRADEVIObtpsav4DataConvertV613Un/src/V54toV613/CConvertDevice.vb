' Builds V613 device objects from V54 ones. DevicetoV613 copies the device identity fields.
' DataDatatoV613 converts the address book and authentication data by delegating to the Address
' and UserAuth converters, and passes on the app option and the monochrome flag that those
' converters take.
Namespace V54toV613
    Public Class CConvertDevice

        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV54.CDevice) As DataObjectV613.CDevice
            ' A new V613 device is always returned, with six identity properties copied unchanged
            ' and nothing else set here.
            Dim _DeviceV613 As New DataObjectV613.CDevice

            _DeviceV613.FWVersion = _Device.FWVersion
            _DeviceV613.HostAddress = _Device.HostAddress
            _DeviceV613.MacAddress = _Device.MacAddress
            _DeviceV613.ModelName = _Device.ModelName
            _DeviceV613.SysName = _Device.SysName
            _DeviceV613.SysObjectId = _Device.SysObjectId

            Return _DeviceV613
        End Function

        Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV54.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData
            Dim _DeviceDataV613 As DataObjectV613.Device.CDeviceData = New DataObjectV613.Device.CDeviceData()

            ' The V613 address container is always created, so it exists even when the source has
            ' no address data. Each of its three collections is converted only when the matching
            ' source collection is present.
            _DeviceDataV613.Address = New DataObjectV613.Device.CAddress()

            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _DeviceDataV613.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _DeviceDataV613.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _DeviceDataV613.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is built only when the source has it. Inside this block AuthSetting
            ' is converted without a check, so a present Authentication is expected to carry an
            ' AuthSetting.
            If (_DeviceData.Authentication IsNot Nothing) Then
                _DeviceDataV613.Authentication = New DataObjectV613.Device.CAuthentication()
                ''''''''''Issue 241229 DataConvert does not convert BulkUserSelect to OnWithUserAuthentication
                Dim bReceiveBulkUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as dest, so ConvertItem creates a fresh setting and returns
                ' it.
                _DeviceDataV613.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bReceiveBulkUserSelect)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    _DeviceDataV613.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _DeviceDataV613.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If
            Return _DeviceDataV613
        End Function
    End Class

End Namespace
