' Builds V612 device objects from V71 ones. DevicetoV612 copies six identifying fields into a new
' device. DataDatatoV612 assembles a new device-data object by handing each present V71 address
' and authentication collection to its per-type converter, and passes the app options and
' monochrome flag on to the user and track converters. A V71 section or collection that is Nothing
' is skipped, so the matching V612 member keeps whatever the new object starts with.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth

Namespace V71toV612
    Public Class CConvertDevice
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV71.CDevice) As DataObjectV612.CDevice
            Dim NewCDevice As New DataObjectV612.CDevice
            With NewCDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return NewCDevice
        End Function

        ''****************************************************************************************************
        ''*Class Name		：DataData()
        ''*					    DataData情報格納用クラス
        ''*Class History	：2012/2/16	    新規作成
        ''****************************************************************************************************
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV71.Device.CDeviceData, ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData
            Dim NewCDeviceData As New DataObjectV612.Device.CDeviceData
            ' Address is always created, even when the V71 data has none, so callers receive a
            ' non-Nothing Address whose collections are set only where the source had them.
            NewCDeviceData.Address = New CAddress()

            If Not (_DeviceData.Address Is Nothing) Then
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    NewCDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    NewCDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    NewCDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If Not (_DeviceData.Authentication Is Nothing) Then
                ' Authentication is created only when the source has one; otherwise it stays as
                ' the new CDeviceData leaves it.
                NewCDeviceData.Authentication = New CAuthentication()
                ' The app option's BulkFunctionConvertUserSelect value is passed as the
                ' IsNeedTrack argument; unlike the collections, AuthSetting is converted without a
                ' Nothing check and with Nothing as the destination.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                NewCDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    NewCDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    NewCDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If
            Return NewCDeviceData
        End Function

    End Class
End Namespace
