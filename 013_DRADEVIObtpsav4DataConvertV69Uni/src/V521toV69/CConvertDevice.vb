' Converts the V521 device identity and device data into new V69 objects. DevicetoV69 copies six
' identity fields into a new device. DataDatatoV69 builds new device data and delegates each
' address and authentication collection to the converters in the Address and UserAuth namespaces.
' It passes the app option and the monochrome flag to the user conversion and only the monochrome
' flag to the track conversion.
Namespace V521toV69
    Public Class CConvertDevice

        Public Shared Function DevicetoV69(ByVal _Device As DataObjectV521.CDevice) As DataObjectV69.CDevice
            Dim _DeviceV69 As New DataObjectV69.CDevice
            With _DeviceV69
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _DeviceV69

        End Function

        Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV69.Device.CDeviceData

            Dim _DeviceDataV69 As New DataObjectV69.Device.CDeviceData

            '-----------------------------------
            '------------  Address ---------------
            '-----------------------------------
            _DeviceDataV69.Address = New DataObjectV69.Device.CAddress
            ' A V69 Address is always created, even when the source has none. Each collection is
            ' converted only when the source one is not Nothing; otherwise it keeps whatever a new
            ' CAddress holds.
            With _DeviceDataV69.Address
                If _DeviceData.Address IsNot Nothing Then

                    '---Abbr
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    '---Group Abbr
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    '---Program Key
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If

                End If
            End With

            '-----------------------------------
            '------------ UserAuth ---------------
            '-----------------------------------
            If _DeviceData.Authentication IsNot Nothing Then

                ' Unlike Address, Authentication is created only when the source has one. A V521
                ' record without authentication leaves this property as a new CDeviceData leaves
                ' it.
                _DeviceDataV69.Authentication = New DataObjectV69.Device.CAuthentication
                With _DeviceDataV69.Authentication
                    ' Passing Nothing makes ConvertItem create a fresh V69 auth setting. The
                    ' source AuthSetting and its parts are read there without a null check, so
                    ' they must be present whenever Authentication is.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    '---User Collection
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If

                    '---Track Collection
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With

            End If

            Return _DeviceDataV69

        End Function

    End Class
End Namespace
