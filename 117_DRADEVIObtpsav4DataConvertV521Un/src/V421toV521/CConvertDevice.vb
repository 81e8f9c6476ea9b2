' Builds V5.2.1 device and device-data objects from their V4.2.1 forms. DevicetoV521 copies the
' device identity fields. DataDatatoV521 always creates a new Address container, then passes each
' non-null source collection to the converters in the Address and UserAuth namespaces. The
' Authentication part is built only when the source has one. The app option goes only to the user
' conversion, and the monochrome flag only to the track conversion.
Namespace V421toV521

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six identity fields into a new device. Any other members of the new object keep
        ''' their defaults.
        ''' </summary>
        Public Shared Function DevicetoV521(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice

            Dim _Device51 As New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice

            _Device51.FWVersion = _Device.FWVersion
            _Device51.HostAddress = _Device.HostAddress
            _Device51.MacAddress = _Device.MacAddress
            _Device51.ModelName = _Device.ModelName
            _Device51.SysName = _Device.SysName
            _Device51.SysObjectId = _Device.SysObjectId
            Return _Device51
        End Function

        Public Shared Function DataDatatoV521(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                        ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

            Dim _NewDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

            ' Address is created even when the source Address is Nothing, so the result always
            ' carries a non-null address container. Each of its collections stays unassigned when
            ' the matching source collection is Nothing.
            _NewDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then _NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then _NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then _NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            ' When the source has no Authentication, the result's Authentication is left
            ' unassigned.
            If (_DeviceData.Authentication IsNot Nothing) Then
                _NewDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication
                ' Nothing is passed as the destination, so CAuthSetting.ConvertItem creates a
                ' fresh settings object.
                _NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)


                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then _NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then _NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If


            Return _NewDeviceData

        End Function
    End Class
End Namespace
