' Builds V71 device objects from device data as part of the V63-to-V71 conversion. DevicetoV71
' copies six identity fields into a new device object. DataDatatoV71 assembles a new V71 device
' data object section by section. The address book parts go to the Address converters and the
' authentication parts to the UserAuth converters, with the application option and the monochrome
' flag passed on to the user and track conversions.
Option Strict On
Option Explicit On

'using
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71










Namespace V63toV71

    Public Class CConvertDevice

        ' -- V63 -> V71 --
        Public Shared Function DevicetoV71(ByVal _Device As V71.CDevice) As V71.CDevice

            ' Only these six identifying values are carried over; every other property of the new
            ' device keeps its constructor value. The parameter is already a V71 device, so this
            ' is a copy into a new object.
            Dim _V63Device As New V71.CDevice With { _
                .FWVersion = _Device.FWVersion, _
                .HostAddress = _Device.HostAddress, _
                .MacAddress = _Device.MacAddress, _
                .ModelName = _Device.ModelName, _
                .SysName = _Device.SysName, _
                .SysObjectId = _Device.SysObjectId}

            Return _V63Device

        End Function

        '-------------------------------------------------------------------------------------'

        'DMWave用の変換  Device
        Public Shared Function DataDatatoV71(ByVal _DeviceData As V63.Device.CDeviceData, _
                                            ByVal _AppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) As V71.Device.CDeviceData

            ' A new V71 object is filled on every call; the source device data is only read.
            Dim _V63DeviceData As New V71.Device.CDeviceData '? BulkFunctionV4　GetDeviceData

            ' --- Address（アドレス帳） ---'
            _V63DeviceData.Address = New V71.Device.CAddress

            ' Address is always created above, so the result has an empty address section even
            ' when the source has none; each of the three sub-collections is converted only when
            ' present in the source.
            If Not IsNothing(_DeviceData.Address) Then

                ' 個別アドレス情報
                If Not IsNothing(_DeviceData.Address.AbbrCollection) Then
                    _V63DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' グループアドレス情報
                If Not IsNothing(_DeviceData.Address.GroupAbbrCollection) Then
                    _V63DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' プログラムキー
                If Not IsNothing(_DeviceData.Address.ProgramKeyCollection) Then
                    _V63DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' --- Authentication（ユーザー認証） ---'
            If Not IsNothing(_DeviceData.Authentication) Then

                ' Unlike Address, this section is created only when the source has one.
                ' BulkFunctionConvertUserSelect becomes IsNeedTrack, which
                ' CAuthSetting.ConvertItem uses to turn a UserSelect track type into
                ' OnWithUserAuthentication or None; Nothing is passed as its dest so it creates a
                ' fresh setting.
                _V63DeviceData.Authentication = New V71.Device.CAuthentication

                '変換オプション
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' ユーザー認証共通設定
                _V63DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                ' ユーザーリスト
                If Not IsNothing(_DeviceData.Authentication.UserCollection) Then
                    ' The user conversion receives the whole application option plus the
                    ' monochrome flag, while the track conversion below receives only the flag.
                    _V63DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                ' トラック
                If Not IsNothing(_DeviceData.Authentication.TrackCollection) Then
                    _V63DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            ' Sections not set above keep their constructor values in the returned object.
            Return _V63DeviceData

        End Function

    End Class

End Namespace
