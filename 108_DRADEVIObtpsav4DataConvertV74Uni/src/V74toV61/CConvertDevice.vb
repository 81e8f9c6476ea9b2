' Builds V61 device objects from V74 ones. DeviceToV61 copies the device identity fields into a
' new object. DataDataToV61 assembles the device data by delegating the address and
' user-authentication parts to per-type converters, passing along the application options and the
' monochrome flag those converters take.
Namespace V74toV61
    Public Class CConvertDevice

        Public Shared Function DeviceToV61(ByVal _Device As DataObjectV74.CDevice) As DataObjectV61.CDevice
            Return New DataObjectV61.CDevice() With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function

        Public Shared Function DataDataToV61(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData

            Dim dest As New DataObjectV61.Device.CDeviceData()

            'address
            dest.Address = New DataObjectV61.Device.CAddress()
            ' An Address object is always created, so the result has one even when the source has
            ' none. Each collection is converted only when present and otherwise keeps the new
            ' object's default.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    dest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    dest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is only created when the source has it; otherwise dest keeps whatever
            ' the new CDeviceData holds by default.
            If _DeviceData.Authentication IsNot Nothing Then
                'Authentication
                dest.Authentication = New DataObjectV61.Device.CAuthentication()
                ' This option decides how a UserSelect track type is mapped inside
                ' CAuthSetting.ConvertItem: True gives OnWithUserAuthentication and False gives
                ' None.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed for dest, so ConvertItem creates a new setting object and
                ' returns it.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return dest
        End Function

    End Class
End Namespace
