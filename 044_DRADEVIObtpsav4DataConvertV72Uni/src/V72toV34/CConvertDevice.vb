' Converts the top-level V72 device record and its device data into V34 form. DeviceToV34 copies
' six identifying fields into a new V34 device. DataDataToV34 always creates a V34 address section
' and fills each address collection that exists in the source, delegating to the Address
' converters. It creates an authentication section only when the source has one, delegating to the
' UserAuth converters with options taken from the application settings.
Imports System.Text

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4

Namespace V72toV34
Public Class CConvertDevice

    Public Shared Function DeviceToV34(ByVal _Device As DataObjectV72.CDevice) As DataObjectV34.CDevice
        Dim _deviceV34 As New DataObjectV34.CDevice
        With _deviceV34
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _deviceV34


    End Function



    Public Shared Function DataDataToV34(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV34.Device.CDeviceData
        Dim _deviceDataV34 As New DataObjectV34.Device.CDeviceData
        '==================================================================
        '[Address]
        '==================================================================
        _deviceDataV34.Address = New DataObjectV34.Device.CAddress
        ' The V34 address object exists even when the source has none; collections that are
        ' missing in the source are simply not assigned here.
        If (_DeviceData.Address IsNot Nothing) Then
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                _deviceDataV34.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                _deviceDataV34.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                _deviceDataV34.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        '==================================================================
        '[Authentication]
        '==================================================================
        If (_DeviceData.Authentication IsNot Nothing) Then

            ' Left as Nothing when the source has no authentication data.
            _deviceDataV34.Authentication = New DataObjectV34.Device.CAuthentication

            ' The bulk user-select option becomes the IsNeedTrack argument, which decides how a
            ' track type of UserSelect is resolved. Nothing is passed as dest, so a new auth
            ' setting is always built.
            Dim isUSerSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
            _deviceDataV34.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isUSerSelect)

            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                _deviceDataV34.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                _deviceDataV34.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        '==================================================================
        Return _deviceDataV34


    End Function
End Class
End Namespace
