' Converts top-level device records from the V345 model to V66. DevicetoV66 copies the identifying
' fields of a device. DataDatatoV66 rebuilds the address book and authentication data by
' delegating each part to the converters in the Address and UserAuth namespaces.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Namespace V345toV66

    Public Class CConvertDevice
        ''' <summary>
        ''' Always returns a new V66 device holding only the firmware version, host and MAC address,
        ''' model name, system name and system object id taken from the source.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As v4.DataObjectV345.CDevice) As DataObjectV66.CDevice

            Dim _obj As New DataObjectV66.CDevice

            With _obj


                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return _obj

        End Function

        Public Shared Function DataDatatoV66(ByVal _DeviceData As v4.DataObjectV345.Device.CDeviceData _
                                            , ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            , ByVal IsMonochrome As Boolean _
                                            ) As DataObjectV66.Device.CDeviceData

            Dim _obj As New DataObjectV66.Device.CDeviceData

            ' An address container is always created, even when the source has no address data, so
            ' the result's Address is never Nothing. Sub-collections whose source is Nothing keep
            ' whatever the new CAddress sets them to.
            _obj.Address = New DataObjectV66.Device.CAddress

            If Not (_DeviceData.Address Is Nothing) Then

                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    _obj.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    _obj.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _obj.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset when the source has none.
            If Not (_DeviceData.Authentication Is Nothing) Then

                _obj.Authentication = New DataObjectV66.Device.CAuthentication

                ' Nothing is passed as the destination, so ConvertItem builds a fresh V66 setting.
                ' AuthSetting is converted unconditionally, while the user and track collections
                ' below are converted only when present.
                _obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                    ' The application options go only to the user conversion, and the monochrome
                    ' flag only to the track conversion.
                    _obj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                    _obj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return _obj

        End Function

    End Class
End Namespace
