' Builds V62 device objects from their V422 counterparts. DevicetoV62 copies the six identifying
' fields of a device into a new object. DataDatatoV62 assembles new device data by delegating the
' address book and authentication sections to the per-type converters, converting each part only
' when the source holds it. The app option and monochrome flag are only passed through, to the
' user and track converters respectively.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV62
    Public Class CConvertDevice

        Public Shared Function DevicetoV62(ByVal _Device As V422.CDevice) As CDevice
            ' A new object is returned on every call, and the source device is only read.
            Dim _Device62 As New CDevice()
            _Device62.FWVersion = _Device.FWVersion
            _Device62.HostAddress = _Device.HostAddress
            _Device62.MacAddress = _Device.MacAddress
            _Device62.ModelName = _Device.ModelName
            _Device62.SysName = _Device.SysName
            _Device62.SysObjectId = _Device.SysObjectId

            Return _Device62
        End Function

        Public Shared Function DataDatatoV62(ByVal _DeviceData As V422.Device.CDeviceData, _
                                      ByVal oAppOption As CAppOption, _
                                      ByVal IsMonochrome As Boolean) As Device.CDeviceData
            ' The address container is always created, even when the source has no address book.
            ' Each of its three collections is converted only when present; otherwise it is left
            ' as the new CAddress holds it.
            Dim _DeviceData62 As New Device.CDeviceData()
            '-------------------------------------------------------------------------------
            '   アドレス帳
            '-------------------------------------------------------------------------------
            _DeviceData62.Address = New Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceData62.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V422toV62.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceData62.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceData62.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '-------------------------------------------------------------------------------
            '   認証部門設定
            '-------------------------------------------------------------------------------
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it. AuthSetting is not
                ' checked for Nothing, and it gets a fresh object because Nothing is passed as the
                ' ByRef destination.
                _DeviceData62.Authentication = New Device.CAuthentication()
                _DeviceData62.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceData62.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceData62.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceData62
        End Function

    End Class
End Namespace
