' Builds V32 device objects from their V74 counterparts. DeviceToV32 copies the fields that
' identify a device. DataDataToV32 assembles the address-book and authentication data by handing
' each part to its own converter. It passes the application options through wherever a mapping
' depends on the user's choice.
Imports System.Text
Imports DRADEVIO.bt.psa.v3

Namespace V74toV32
Public Class CConvertDevice
    Public Shared Function DeviceToV32(ByVal _Device As DataObjectV74.CDevice) As DataObjectV32.CDevice

        Dim objDevice As DataObjectV32.CDevice

        objDevice = New DataObjectV32.CDevice()
        With objDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return objDevice

    End Function

    Public Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, _
                                          ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV32.Device.CDeviceData

        Dim objDeviceData As DataObjectV32.Device.CDeviceData

        objDeviceData = New DataObjectV32.Device.CDeviceData

        ' The address container is always created, even when the source has no address data, so
        ' the result never has a Nothing Address. Each collection is converted only when its
        ' source collection exists; otherwise it keeps whatever the new CAddress holds.
        objDeviceData.Address = New DataObjectV32.Device.CAddress

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is left unset when the source has none.
            objDeviceData.Authentication = New DataObjectV32.Device.CAuthentication()

            ' This option decides how a UserSelect track type is mapped in
            ' CAuthSetting.ConvertItem: True yields OnWithUserAuthentication, False yields None.
            Dim blIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing makes ConvertItem create the V32 setting. The source AuthSetting is
            ' not checked here, so it must be present.
            objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blIsNeedTrack)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return objDeviceData

    End Function

End Class
End Namespace
