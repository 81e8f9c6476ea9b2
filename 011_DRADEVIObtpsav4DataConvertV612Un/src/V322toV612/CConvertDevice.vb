' Copies a V322 device record and its device data into new V612 objects. DevicetoV612 copies the
' six identity fields one to one. DataDatatoV612 builds a fresh CDeviceData and hands the address
' abbreviations, the auth setting, the users and the tracks to the Address and UserAuth
' converters. The app option and the monochrome flag are not read here; they are only passed on,
' to the user and track collection converters.
Namespace V322toV612
    Public Class CConvertDevice

        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV322.CDevice) As DataObjectV612.CDevice

            Dim _NewDevice As New DataObjectV612.CDevice

            _NewDevice.FWVersion = _Device.FWVersion    'V4.4
            _NewDevice.HostAddress = _Device.HostAddress
            _NewDevice.MacAddress = _Device.MacAddress
            _NewDevice.ModelName = _Device.ModelName
            _NewDevice.SysName = _Device.SysName
            _NewDevice.SysObjectId = _Device.SysObjectId


            Return _NewDevice

        End Function

        Public Shared Function DataDatatoV612(ByVal source As DataObjectV322.Device.CDeviceData, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean _
                                              ) As DataObjectV612.Device.CDeviceData

            Dim dest As New DataObjectV612.Device.CDeviceData

            ' Address is always created, so a source with no Address or no abbreviation list still
            ' yields an empty CAddress rather than Nothing.
            dest.Address = New DataObjectV612.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Authentication is created only when the source has one, so dest.Authentication stays
            ' unset for a source without it.
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DataObjectV612.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem allocate a new V612 CAuthSetting and
                ' return it.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return dest
        End Function

    End Class
End Namespace
