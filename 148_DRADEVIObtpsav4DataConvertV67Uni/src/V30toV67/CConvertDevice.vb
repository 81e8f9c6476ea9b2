' Converts V30 device objects into their V67 counterparts. A device record is converted by copying
' its identity fields. Device data is converted by building a V67 container and filling its
' address and authentication parts through the per-section converters. The application options and
' the monochrome flag are only passed on, to the user-collection and authentication-setting
' converters.
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace V30toV67
Public Class CConvertDevice

    Public Shared Function DevicetoV67(_Device As v3.DataObjectV30.CDevice) As DataObjectV67.CDevice

        Dim Device_V67 As New DataObjectV67.CDevice

        Device_V67.FWVersion = _Device.FWVersion
        Device_V67.HostAddress = _Device.HostAddress
        Device_V67.MacAddress = _Device.MacAddress
        Device_V67.ModelName = _Device.ModelName
        Device_V67.SysName = _Device.SysName
        Device_V67.SysObjectId = _Device.SysObjectId

        Return (Device_V67)

    End Function

    Public Shared Function DataDatatoV67(source As v3.DataObjectV30.Device.CDeviceData, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV67.Device.CDeviceData

        Dim poDeviceDataV67 As New DataObjectV67.Device.CDeviceData
        ' The address object is created even when the source has no address, so the result always
        ' has a non-Nothing Address. Authentication, by contrast, stays Nothing unless the source
        ' has one.
        poDeviceDataV67.Address = New DataObjectV67.Device.CAddress

        'Address
        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            poDeviceDataV67.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' Authentication
        If Not source.Authentication Is Nothing Then
            poDeviceDataV67.Authentication = New DataObjectV67.Device.CAuthentication
            ' Passing Nothing as dest makes the converter build a fresh setting. The source's
            ' AuthSetting is not tested here, so it must be present whenever Authentication is.
            poDeviceDataV67.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

            If Not source.Authentication.UserCollection Is Nothing Then
                poDeviceDataV67.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            If Not source.Authentication.TrackCollection Is Nothing Then
                poDeviceDataV67.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return (poDeviceDataV67)
    End Function

End Class
End Namespace
