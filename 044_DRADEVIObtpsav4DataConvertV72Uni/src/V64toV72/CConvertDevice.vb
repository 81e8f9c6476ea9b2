' Builds V72 device objects: DevicetoV72 copies a device's identifying fields, and DataDatatoV72
' assembles V72 device data by delegating the address book to the Address converters and user
' authentication to the UserAuth converters. The application options and the monochrome flag are
' passed through to the user and track converters, and one option decides how CAuthSetting
' resolves a user-selected track mode.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V64toV72
    Public Class CConvertDevice
        ''' <summary>
        ''' Takes an object already typed as V72 and returns a new one carrying only the six
        ''' identity fields copied below; any other fields keep the new object's defaults.
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice

            Dim dest As DataObjectV72.CDevice = New DataObjectV72.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId

            Return dest
        End Function
        Public Shared Function DataDatatoV72(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData, _
                                              ByVal _AppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) _
        As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData

            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData

            ' The Address object is always created, so a source with no address still yields an
            ' empty V72 address; each sub-collection is converted only when the source has it.
            dest.Address = New DataObjectV72.Device.CAddress
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    dest.Address.AbbrCollection = _
                        Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    dest.Address.GroupAbbrCollection = _
                        Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    dest.Address.ProgramKeyCollection = _
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If
            'ユーザー認証設定
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is only set when the source has one; otherwise dest keeps
                ' whatever its constructor gave it.
                dest.Authentication = New DataObjectV72.Device.CAuthentication
                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem: a source track type
                ' of UserSelect maps to OnWithUserAuthentication when it is True and to None when
                ' it is False.
                Dim IsUserSelect As Boolean = _
                    _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as dest, so ConvertItem allocates a new V72 auth setting and
                ' returns it.
                dest.Authentication.AuthSetting = _
                 UserAuth.CAuthSetting.ConvertItem( _
                     _DeviceData.Authentication.AuthSetting, _
                     Nothing, IsUserSelect)


                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    dest.Authentication.UserCollection = _
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                        _AppOption, _
                                                        IsMonochrome)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    dest.Authentication.TrackCollection = _
                    UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _
                                                    IsMonochrome)
                End If

            End If

            Return dest
        End Function

    End Class
End Namespace
