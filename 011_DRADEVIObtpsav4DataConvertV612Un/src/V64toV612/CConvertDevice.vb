' Builds V6.12 device objects. DevicetoV612 makes a new V6.12 device holding six identity values
' copied from an existing V6.12 device. DataDatatoV612 builds V6.12 device data from V6.4 data by
' delegating to per-area converters. Address-book, group and program-key collections go to the
' Address converters, while authentication settings, users and tracks go to the UserAuth
' converters. The application options and the monochrome flag are passed on to the converters that
' take them.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V64toV612.Address

Namespace V64toV612

    Public Class CConvertDevice

#Region "Method"

        ''' <summary>
        ''' 基本情報 のコピー
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>V6.12 詳細情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV612.CDevice) As DataObjectV612.CDevice
            ' The result is a new object rather than the input, and only these six values are set
            ' on it; every other member keeps what the constructor gives it.
            Dim _V612Device As New DataObjectV612.CDevice

            _V612Device.FWVersion = _Device.FWVersion
            _V612Device.HostAddress = _Device.HostAddress
            _V612Device.MacAddress = _Device.MacAddress
            _V612Device.ModelName = _Device.ModelName
            _V612Device.SysName = _Device.SysName
            _V612Device.SysObjectId = _Device.SysObjectId

            Return _V612Device
        End Function

        ''' <summary>
        ''' 詳細情報 のコピー
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns>V6.12 詳細情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV64.Device.CDeviceData,
                                              ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                              ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData

            Dim _V612DeviceData As New DataObjectV612.Device.CDeviceData


            'Address情報の処理
            _V612DeviceData.Address = New DataObjectV612.Device.CAddress()
            ' The V6.12 Address is created even when the source has none, so the result always
            ' carries an Address. Each collection is converted only when present in the source;
            ' otherwise it is left as the constructor sets it.
            With _V612DeviceData.Address

                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

            End With


            ' Authentication is converted only when the source has it; otherwise the result's
            ' Authentication is left untouched.
            If _DeviceData.Authentication IsNot Nothing Then
                _V612DeviceData.Authentication = New DataObjectV612.Device.CAuthentication()

                ' This option decides how CAuthSetting.ConvertItem maps a UserSelect track type.
                ' _AppOption must therefore be non-null whenever authentication data exists.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                '認証設定
                With _V612DeviceData.Authentication
                    ' Nothing is passed as the destination, so ConvertItem creates a new setting
                    ' and only its return value is used. The source AuthSetting is read without a
                    ' null check.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                    'User情報
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        ' Users receive both the app options and the monochrome flag, while tracks
                        ' below receive only the flag.
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    'Track情報
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With

            End If


            Return _V612DeviceData

        End Function

#End Region

    End Class
End Namespace
