' Builds V53 device objects from V67 ones through two independent calls. DeviceToV53 copies the
' device identity fields. DataDataToV53 builds the device data by passing the address and
' authentication sub-parts to the per-area converters: CAbbr, CGroupAbbr, CProgramKey,
' CAuthSetting, CUser and CTrack. Any source sub-collection that is Nothing is skipped, so that
' member is not assigned. The app option and the monochrome flag are only passed through to the
' user, track and auth-setting converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V67toV53
    Public Class CConvertDevice
        Public Shared Function DeviceToV53(ByVal _Device As DataObjectV67.CDevice) As DataObjectV53.CDevice
            Dim _DeviceV34 As New DataObjectV53.CDevice

            ' Only these six identity fields are copied; every other V53 CDevice member keeps
            ' whatever its constructor sets.
            With _DeviceV34
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _DeviceV34
        End Function


        Public Shared Function DataDataToV53(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim _NewDeviceData As New DataObjectV53.Device.CDeviceData
            ' If m67 contain address Data, need convert
            Dim IsNeedTrack As Boolean
            ' Address is created before the source is checked, so the result always has an Address
            ' object, even when the V67 data has none or its collections are Nothing.
            _NewDeviceData.Address = New DataObjectV53.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is assigned only when the source has one; otherwise that member is
            ' left as the V53 constructor set it.
            If _DeviceData.Authentication IsNot Nothing Then
                _NewDeviceData.Authentication = New DataObjectV53.Device.CAuthentication

                ' SET AuthSetting
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                ' m53以降はUserSelectは存在しない（新規作成はされないため）、それ以前のみ
                ' 「UserSelectの場合、FEトラック情報有」の場合にTrack保持するデフォルトオプションを利用
                _NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                ' SET User
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users are converted with the app option, which the user converter receives
                    ' for its own mapping decisions.
                    _NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                ' SET TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome reaches CTrack.ConvertTrackSetting. There, together with the
                    ' app option, it can turn "All" copy and print limits into "BlackOnly".
                    _NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If
            Return _NewDeviceData
        End Function

    End Class
End Namespace
