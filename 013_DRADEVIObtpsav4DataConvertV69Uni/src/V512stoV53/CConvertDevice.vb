' Converts top-level device records from the V5.1.2s data objects into their V5.3 counterparts.
' DevicetoV53 copies the device identity fields. DataDatatoV53 builds new device data by
' delegating the address book and authentication parts to the converter classes in the Address and
' UserAuth namespaces. It passes the application options through to the user conversion and the
' monochrome flag through to the track conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V512stoV53
Public Class CConvertDevice

#Region "V3~V5.1.2_stoV5.3"

    Public Overloads Shared Function DevicetoV53(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV53.CDevice

        ' Always returns a new object with only these six identity fields set; _Device must not be
        ' Nothing.
        Dim v53Device As New DataObjectV53.CDevice
        With v53Device
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return v53Device

    End Function

    Public Overloads Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

        Dim v53DeviceData As New DataObjectV53.Device.CDeviceData
       
        ' Address
        With v53DeviceData
            ' Address is always created, even when the source has none. Any address collection
            ' that is Nothing in the source stays at the default the new CAddress gives it.
            .Address = New DataObjectV53.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                'Abbr
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'GroupAbbr
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'ProgramKey
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Autenticaiton
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is created only when the source has one; otherwise it stays as
                ' the new CDeviceData left it. AuthSetting is converted with a Nothing
                ' destination, so CAuthSetting.ConvertItem builds a new object. AuthSetting is
                ' read without a null check, so it must be present whenever Authentication is.
                .Authentication = New DataObjectV53.Device.CAuthentication
                'AuthSetteing
                .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'UserCollection
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                'TrackCollection
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If
        End With

        'Return
        Return v53DeviceData

    End Function

#End Region

End Class
End Namespace
