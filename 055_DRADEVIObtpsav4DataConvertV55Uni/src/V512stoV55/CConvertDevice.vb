' Builds V55 device objects from V512s ones. DevicetoV55 copies a device's identity fields into a
' new object. DataDatatoV55 assembles the device data by delegating the address-book and
' user-authentication parts to the converters in the Address and UserAuth namespaces. It also
' passes on the app option and monochrome flag that those converters take.
Imports System.Text

Namespace V512stoV55
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V55 device; _Device must be non-Nothing, and only these six fields
        ''' are carried over.
        ''' </summary>
        Public Shared Function DevicetoV55(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV55.CDevice

            Dim rPSADeviceV55 As DataObjectV55.CDevice = New DataObjectV55.CDevice()
            rPSADeviceV55.FWVersion = _Device.FWVersion
            rPSADeviceV55.HostAddress = _Device.HostAddress
            rPSADeviceV55.MacAddress = _Device.MacAddress
            rPSADeviceV55.ModelName = _Device.ModelName
            rPSADeviceV55.SysName = _Device.SysName
            rPSADeviceV55.SysObjectId = _Device.SysObjectId

            Return rPSADeviceV55

        End Function

        Public Shared Function DataDatatoV55(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData

            Dim rPSADataV55 As DataObjectV55.Device.CDeviceData = New DataObjectV55.Device.CDeviceData()

            ' Address is always created, so the result has an Address even when the source has
            ' none. Each of its collections is converted only when it is present in the source;
            ' otherwise it stays at its constructor default.
            rPSADataV55.Address = New DataObjectV55.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    rPSADataV55.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    rPSADataV55.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    rPSADataV55.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Authentication is created only when the source has one. AuthSetting itself is not
            ' checked and must be non-Nothing, because ConvertItem reads it directly.
            If _DeviceData.Authentication IsNot Nothing Then

                rPSADataV55.Authentication = New DataObjectV55.Device.CAuthentication()
                ' Passing Nothing makes ConvertItem create a new V55 setting, which is taken from
                ' its return value.
                rPSADataV55.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    rPSADataV55.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    rPSADataV55.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return rPSADataV55

        End Function

    End Class
End Namespace
