' Builds the V422 device identity and the V422 device data from their V53 counterparts.
' DeviceToV422 copies six identity fields into a new device object. DataDataToV422 assembles the
' address book through the Address converters. When authentication data is present, it also builds
' the authentication block through the UserAuth converters, using the application options both to
' decide how a user-selected track mode is mapped and to convert the user list.
Imports System.Text

Namespace V53toV422
    Public Class CConvertDevice

        Public Shared Function DeviceToV422(ByVal _Device As DataObjectV53.CDevice) As DataObjectV422.CDevice

            Dim v422Device As New DataObjectV422.CDevice
            With v422Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            DeviceToV422 = v422Device
        End Function

        Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, _
                                              ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV422.Device.CDeviceData
            '掴んでくる順番が結構大事！
            '最初はアドレス帳。これは直でいい

            Dim v422DeviceData As New DataObjectV422.Device.CDeviceData
            ' The address object is assigned even when the source has no Address, so the result
            ' then carries an empty V422 address. Each of the three collections is converted only
            ' when its source is not Nothing.
            Dim v422DD_Address As New DataObjectV422.Device.CAddress
            With v422DD_Address
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        .AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        .GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
            End With
            v422DeviceData.Address = v422DD_Address

            If Not _DeviceData.Authentication Is Nothing Then
                'グルングルン
                'このイベント自体が１回だけ呼び出される前提、というか運用なので
                'ライセンス見直し時にはこの仕様も見直し可とする
                Dim v422DD_Authentication As New DataObjectV422.Device.CAuthentication

                Dim IsNeedTrack As Boolean

                ' When BulkFunctionConvertUserSelect is True, CAuthSetting.ConvertItem turns a
                ' "UserSelect" track type into "OnWithUserAuthentication"; when it is False, that
                ' type becomes "None". _AppOption must therefore be non-null whenever
                ' Authentication is present.
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                With v422DD_Authentication

                    ' Passing Nothing as dest makes ConvertItem create a fresh V422 auth setting.
                    ' AuthSetting itself is not checked for Nothing, unlike the two collections
                    ' below.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                    'v4.2.2 ユーザー一覧
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    'v4.2.2 部門一覧
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End With

                v422DeviceData.Authentication = v422DD_Authentication

            End If

            ' When the source has no Authentication, the result's Authentication stays as the new
            ' CDeviceData left it.
            DataDataToV422 = v422DeviceData
        End Function

    End Class
End Namespace
