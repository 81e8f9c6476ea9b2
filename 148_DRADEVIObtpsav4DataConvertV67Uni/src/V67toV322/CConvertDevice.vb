' Builds V322 device objects from V67 ones. Identity fields are copied directly, while device data
' is assembled by handing its address and authentication parts to the converters in the Address
' and UserAuth namespaces. Only the authentication branch uses the app option: its bulk
' user-select flag decides the converted track mode, and the whole option goes to the user
' conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V67toV322
Public Class CConvertDevice

    ''' <summary>
    ''' Copies only the six identity fields. Nothing else on the V67 device is carried over to the
    ''' V322 object.
    ''' </summary>
    Public Shared Function DeviceToV322(ByVal _Device As DataObjectV67.CDevice) As DataObjectV322.CDevice
        Dim _DeviceV322 As New DataObjectV322.CDevice

        _DeviceV322.FWVersion = _Device.FWVersion
        _DeviceV322.HostAddress = _Device.HostAddress
        _DeviceV322.MacAddress = _Device.MacAddress
        _DeviceV322.ModelName = _Device.ModelName
        _DeviceV322.SysName = _Device.SysName
        _DeviceV322.SysObjectId = _Device.SysObjectId

        Return _DeviceV322
    End Function

    ''' <summary>
    ''' Neither argument is checked, so _DeviceData must not be Nothing. Each optional source part
    ''' is converted only when it is present, so a missing part leaves the matching V322 member as
    ''' the new CDeviceData created it.
    ''' </summary>
    Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV322.Device.CDeviceData

        Dim _DeviceDataV322 As New DataObjectV322.Device.CDeviceData

        ' Address is created even when the source has none, so the result always carries an
        ' Address. Only its three collections depend on the source.
        _DeviceDataV322.Address = New DataObjectV322.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceDataV322.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceDataV322.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceDataV322.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        If _DeviceData.Authentication IsNot Nothing Then
            _DeviceDataV322.Authentication = New DataObjectV322.Device.CAuthentication
            ' With this flag set, a V67 track type of "UserSelect" becomes
            ' "OnWithUserAuthentication"; without it, "None".
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' AuthSetting has no null check and is built into a new object, so a V67
            ' Authentication must carry an AuthSetting.
            _DeviceDataV322.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _DeviceDataV322.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DeviceDataV322.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return _DeviceDataV322
    End Function
End Class
End Namespace
