' Builds V53 device objects from V31 ones. DevicetoV53 copies the six identification fields into a
' new object. DataDatatoV53 assembles the address and authentication sections, handing each
' collection to its own converter.
Option Explicit On
Option Strict On

Namespace V31toV53
    Public Class CConvertDevice
        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV53.CDevice
            Dim oDevice As New v4.DataObjectV53.CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.CDeviceData
            Dim dest As New v4.DataObjectV53.Device.CDeviceData

            ' Address is always created, even when the source has none, so callers get a
            ' non-Nothing Address whose AbbrCollection may be unset.
            dest.Address = New v4.DataObjectV53.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Authentication keeps whatever the new CDeviceData gave it unless the source has one.
            ' AuthSetting is converted with Nothing as dest, so a fresh object is built, and only
            ' the user conversion receives oAppOption.
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New v4.DataObjectV53.Device.CAuthentication
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function
    End Class
End Namespace
