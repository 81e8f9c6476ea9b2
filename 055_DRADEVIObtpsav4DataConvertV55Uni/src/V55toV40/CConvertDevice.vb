' Maps a version 5.5 device description and its data into the version 4.0 objects, passing the
' address and user-authentication parts to the converters in the Address and UserAuth namespaces.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V55toV40
    Public Class CConvertDevice

#Region "Convert To Common - Device"

        ''' <summary>
        ''' Copies only the six identity fields into a fresh object, leaving the source untouched.
        ''' </summary>
        Public Overloads Shared Function DeviceToV40(ByVal _Device As DataObjectV55.CDevice) As DataObjectV40.CDevice
            Dim _CDevice As New DataObjectV40.CDevice
            _CDevice.FWVersion = _Device.FWVersion
            _CDevice.HostAddress = _Device.HostAddress
            _CDevice.MacAddress = _Device.MacAddress
            _CDevice.ModelName = _Device.ModelName
            _CDevice.SysName = _Device.SysName
            _CDevice.SysObjectId = _Device.SysObjectId

            Return _CDevice
        End Function

        Public Overloads Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV40.Device.CDeviceData
            Dim _CDeviceData As New DataObjectV40.Device.CDeviceData

            'Address data
            _CDeviceData.Address = New DataObjectV40.Device.CAddress
            ' The destination Address is created even when the source has none, so callers always
            ' get a non-null Address. A source collection that is Nothing leaves the matching
            ' destination collection as the new CAddress sets it.
            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _CDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _CDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _CDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If
            'Authentication data
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is only built when the source has one; otherwise it stays as the
                ' new CDeviceData leaves it. _AppOption must be set on this path, since it is read
                ' next.
                _CDeviceData.Authentication = New DataObjectV40.Device.CAuthentication
                ' This option decides how a "UserSelect" track type is resolved inside
                ' CAuthSetting.ConvertItem. Nothing is passed as dest there, so a new setting
                ' object is created.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                _CDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _CDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _CDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _CDeviceData
        End Function

#End Region

    End Class

End Namespace
