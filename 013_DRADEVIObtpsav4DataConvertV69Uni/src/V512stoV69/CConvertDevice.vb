' Builds V69 device objects from V512s ones. DevicetoV69 copies a device's identifying fields into
' a new object. DataDatatoV69 assembles the address book and authentication data by passing each
' part to its converter in the Address and UserAuth namespaces.
Namespace V512stoV69
    Public Class CConvertDevice
        Public Shared Function DevicetoV69(_Device As DataObjectV512s.CDevice) As DataObjectV69.CDevice
            Dim _DevicetoV69 As New DataObjectV69.CDevice
            With _DevicetoV69
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _DevicetoV69
        End Function
        ''' <summary>
        ''' oAppOption and IsMonochrome are not read here. They are only forwarded to the user and
        ''' track collection converters.
        ''' </summary>
        Public Shared Function DataDatatoV69(_DeviceData As DataObjectV512s.Device.CDeviceData, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV69.Device.CDeviceData
            Dim _DataDataV69 As New DataObjectV69.Device.CDeviceData
            With _DataDataV69
                ' Address is always created, even when the source has none, so the result's
                ' Address is never Nothing. Each sub-collection is set only when present in the
                ' source and otherwise keeps whatever a new CAddress holds.
                .Address = New DataObjectV69.Device.CAddress
                If (_DeviceData.Address IsNot Nothing) Then
                    If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' Unlike Address, Authentication stays unset in the result when the source has
                ' none.
                If (_DeviceData.Authentication IsNot Nothing) Then
                    .Authentication = New DataObjectV69.Device.CAuthentication
                    With .Authentication
                        ' Passing Nothing as dest makes ConvertItem allocate a new CAuthSetting
                        ' and return it.
                        .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                        If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                            .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                        End If

                        If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                            .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                        End If
                    End With
                End If
            End With
            Return _DataDataV69
        End Function
    End Class
End Namespace
