' Builds V50 device objects from V67 ones. DeviceToV50 copies the identifying fields of a device.
' DataDataToV50 assembles device data by handing the address books and the authentication data to
' the per-section converters, and skips any section whose source is Nothing. The app option
' supplies the user-selection flag for the authentication setting and is also passed to the user
' and track converters. IsMonochrome goes to the track converter only.
Imports System.Text

Namespace V67toV50
Public Class CConvertDevice
    ''' <summary>
    ''' Only these six fields are copied; every other V50 member keeps the value its constructor
    ''' gives it.
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As DataObjectV67.CDevice) As DataObjectV50.CDevice
        Dim oDeviceV50 As DataObjectV50.CDevice = New DataObjectV50.CDevice()

        oDeviceV50.FWVersion = _Device.FWVersion
        oDeviceV50.HostAddress = _Device.HostAddress
        oDeviceV50.MacAddress = _Device.MacAddress
        oDeviceV50.ModelName = _Device.ModelName
        oDeviceV50.SysName = _Device.SysName
        oDeviceV50.SysObjectId = _Device.SysObjectId

        Return oDeviceV50
    End Function

    Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, _
                                         ByVal _AppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) _
                                         As DataObjectV50.Device.CDeviceData
        Dim oDeviceDataV50 As New DataObjectV50.Device.CDeviceData()
        Dim IsNeedsUsreAuth As Boolean

        'Address
        oDeviceDataV50.Address = New DataObjectV50.Device.CAddress()
        ' The V50 Address is created before this check, so the result always has an Address even
        ' when the source has none; a list whose source is Nothing stays unset.
        If (_DeviceData.Address IsNot Nothing) Then
            'Abbr
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                oDeviceDataV50.Address.AbbrCollection = _
                    Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'Group
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                oDeviceDataV50.Address.GroupAbbrCollection = _
                    Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'Program
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                oDeviceDataV50.Address.ProgramKeyCollection = _
                    Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authentication
        If (_DeviceData.Authentication IsNot Nothing) Then
            ' Unlike Address, Authentication is left unset when the source has none.
            oDeviceDataV50.Authentication = New DataObjectV50.Device.CAuthentication()
            ' This flag decides inside ConvertItem whether a "UserSelect" track type becomes
            ' "OnWithUserAuthentication" or "None"; _AppOption is read only in this branch.
            IsNeedsUsreAuth = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem create a new V50 setting; the ByRef
            ' write-back lands on a temporary, so only the return value is kept.
            oDeviceDataV50.Authentication.AuthSetting = _
                UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedsUsreAuth)

            'User
            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                oDeviceDataV50.Authentication.UserCollection = _
                    UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'Track
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                oDeviceDataV50.Authentication.TrackCollection = _
                    UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return oDeviceDataV50
    End Function

End Class
End Namespace
